' Shows ImpactOfRevise records with their main and sub category names in a grid, lets the user
' tick or untick each record's ShareImpact flag, and writes every flag back. refreshDG reads the
' joined rows through clsLibrary.dtblMain, turns the numeric flag into a Boolean so the grid shows
' a checkbox, and binds the result. The binding event then hides the key columns and sets headers
' and widths. The load handler enables saving only when the access array grants update access and
' the grid has rows. Saving sends one UPDATE per grid row over a single OleDb connection and then
' closes the form.
Imports FinEPS.EPSLibrary

Public Class frmSetting
    ''' <summary>
    ''' Filled when the form object is created, before Load runs, and indexed by
    ''' EPSLibrary.FormAccess values.
    ''' </summary>
    Dim strSecurities() = LoginAction("SysStgforImpactofBonusElement")
    Dim db_conn As New constr

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        refreshDG()
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            ' With no rows there is nothing to save, so the button stays disabled even for users
            ' with update access.
            If dgvSetting.Rows.Count > 0 Then
                btnSave.Enabled = True

            Else
                btnSave.Enabled = False

            End If
        Else
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub refreshDG()

        ' The date is formatted to text in SQL, so the grid column holds strings. Row order comes
        ' only from this query: by main category, then newest issue first.
        Dim strSQL As String = "SELECT ImpactOfRevise.ID, ImpactOfRevise.ShareID, MainCategory.Name, SubCategory.Name As Subcategory, FORMAT(str(ImpactOfRevise.IssueDate), 'dd MMM yyyy') AS IssueDate, ImpactOfRevise.ShareImpact " & _
        "FROM (ImpactOfRevise INNER JOIN MainCategory ON ImpactOfRevise.MainID = MainCategory.ID) INNER JOIN SubCategory ON ImpactOfRevise.SubID = SubCategory.ID " & _
        "ORDER BY MainCategory.ID, ImpactOfRevise.IssueDate DESC"
        Dim i As Integer
        Dim dtblMain As DataTable = clsLibrary.dtblMain(strSQL)
        Dim dtblNew As New DataTable("ImpactOfRevise")
        Dim dtrNew As DataRow
        With dtblNew.Columns
            .Add("ID", GetType(Integer))
            .Add("ShareID", GetType(Integer))
            .Add("Name", GetType(String))
            .Add("Subcategory", GetType(String))
            .Add("IssueDate", GetType(String))
            .Add("ShareImpact", GetType(Boolean))
        End With

        With dtblMain
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    dtrNew = dtblNew.NewRow()
                    dtrNew("ID") = .Rows(i)("ID")
                    dtrNew("ShareID") = .Rows(i)("ShareID")
                    dtrNew("Name") = .Rows(i)("Name")
                    dtrNew("SubCategory") = .Rows(i)("SubCategory")
                    dtrNew("IssueDate") = .Rows(i)("IssueDate")
                    ' Only a stored value of 1 becomes a ticked box; 0 or any other number becomes
                    ' unticked.
                    If .Rows(i)("ShareImpact") = 1 Then
                        dtrNew("ShareImpact") = True
                    Else
                        dtrNew("ShareImpact") = False
                    End If
                    dtblNew.Rows.Add(dtrNew)
                Next
            End If
        End With

        ' Binding raises DataBindingComplete, which applies the column layout below.
        dgvSetting.DataSource = dtblNew
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written unless the user answers Yes.
        If MsgBox(clsYesNo.strClsYesNoChanges, vbYesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
            Dim strSQL As String
            Dim icmd As OleDb.OleDbCommand
            Dim conn As New OleDb.OleDbConnection(db_conn.ConnectDB())
            conn.Open()
            Try

            With dgvSetting
                Dim i As Integer
                ' Every row is updated whether or not it changed, so a grid of 3 rows sends 3
                ' UPDATE statements.
                For i = 0 To .Rows.Count - 1
                    strSQL = "UPDATE ImpactOfRevise SET "
                    If .Rows(i).Cells("ShareImpact").Value = True Then
                        strSQL = strSQL + "ShareImpact = 1 "
                    Else
                        strSQL = strSQL + "ShareImpact = 0 "
                    End If
                    strSQL = strSQL + "WHERE ID = ?"
                    icmd = New OleDb.OleDbCommand(strSQL, conn)
                    ' OleDb matches ? placeholders by position, so the name @ID plays no part in
                    ' matching.
                    icmd.Parameters.AddWithValue("@ID", .Rows(i).Cells("ID").Value)
                    icmd.ExecuteNonQuery()
                Next
            End With
            Finally
                ' The connection closes even if an update throws; in that case the exception skips
                ' closeForm and the form stays open.
                conn.Close()
            End Try
            clsLibrary.closeForm(Me)
        End If
    End Sub

    Private Sub dgvSetting_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSetting.DataBindingComplete
        With dgvSetting
            ' These columns are only hidden, not removed, because the save loop reads the ID cell
            ' of each row.
            .Columns("ID").Visible = False
            .Columns("ShareID").Visible = False

            .Columns("Name").HeaderText = "Maincategories of Securities"
            .Columns("Name").Width = 240
            ' Name and Subcategory are locked, while ShareImpact stays editable for the user's
            ' choice.
            .Columns("Name").ReadOnly = True

            .Columns("Subcategory").HeaderText = "Subcategories Of Securities"
            .Columns("Subcategory").Width = 210
            .Columns("Subcategory").ReadOnly = True

            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 120
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ShareImpact").HeaderText = "Tick for " & vbCrLf & "disable impact"
            .Columns("ShareImpact").Width = 100

        End With
    End Sub
End Class
