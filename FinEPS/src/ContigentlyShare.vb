' Windows form that lists and maintains OrdShare rows of share type 19, joined to their
' SubCategory names, and lets the user insert new rows or change the expiry date of existing ones.
' RefreshDataGrid loads the summary grid and enables Delete according to access rights.
' Double-clicking a row copies its values into the detail fields and switches the shared gintMode
' to update, while New, or clicking the tab control with its second page selected, resets it to
' insert through clearObjects. btnSave_Click branches on gintMode, so the mode must be set before
' Save is pressed. Each write opens its own OleDb connection with positional parameters and
' reloads the grid on success.
Imports System.Data.OleDb

Public Class ContigentlyShare
    ''' <summary>
    ''' Starts in insert mode and is the only thing telling btnSave_Click whether to run the INSERT
    ''' or the UPDATE.
    ''' </summary>
    Dim gintMode As Integer = EPSLibrary.FormMode.md_Insert
    ''' <summary>
    ''' Holds the expiry date of the last double-clicked row as text, so a rejected update can put
    ''' it back.
    ''' </summary>
    Dim read As String
    Dim db_conn As New constr

    Private Sub ContigentlyShare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Display text is Name, while the value is ID, which the insert stores as SubCategoryID.
        cboMain(cbo_sub, "Select ID,Name from SubCategory WHERE MainCategoryID = 1", "Name", "ID")
        dtpDate.Text = Now.Date
        dtpExpiry.Text = Now.Date
        RefreshDataGrid()

    End Sub

    Private Sub RefreshDataGrid()
        Dim strSQL As String
        Dim dtblConShare As DataTable

        ' The digit-group pattern renders NoOfShares with thousand separators, e.g. 1500000
        ' becomes "1,500,000". The column is therefore text, and double-click copies that
        ' formatted text into txtNoofCont.
        strSQL = "SELECT OrdShare.ID AS OID, SubCategory.Name as Name, OrdShare.IssueDate as IssueDate" & _
                 ", format(OrdShare.NoOfShares, '###,###,###,###,###,###,###,###,###,###,###,###,###,###,###,###') as NoOfShares" & _
                 ", OrdShare.ExpiryDate As ExpiryDate FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID WHERE OrdShare.TypeOfShareID = 19 ORDER BY IssueDate DESC"
        dtblConShare = dtblMain(strSQL)
        dgvConShare.DataSource = dtblConShare

        ' LoginAction returns an array indexed by FormAccess. Delete is enabled only with delete
        ' rights and at least one row, so it is not offered on an empty grid.
        Dim ReturnValue As Object() = LoginAction("Contigently")
        If ReturnValue(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvConShare.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Runs after every rebind, and the column names must match the aliases in RefreshDataGrid's
    ''' SELECT.
    ''' </summary>
    Private Sub dgvConShare_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvConShare.DataBindingComplete

        With dgvConShare
            ' OID stays as column 0 while hidden, and the update and delete read it as the row ID.
            .Columns("OID").Visible = False
            .Columns("Name").HeaderText = "SubCategories Of Securities"
            .Columns("Name").Width = 180
            .Columns("IssueDate").HeaderText = "Date of Issue"
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfShares").HeaderText = "Number Of Shares"
            .Columns("NoOfShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ExpiryDate").HeaderText = "Expiry Date"
            .Columns("ExpiryDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

    End Sub

    Private Sub tbcConShare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcConShare.Click

        ' Selecting the second page resets to insert mode, which discards any update state set by
        ' a double-click.
        If tbcConShare.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            clearObjects()
        End If

    End Sub

    ''' <summary>
    ''' Re-enables the issue date and number fields that update mode disables, resets both dates to
    ''' today and enables Save only with save rights.
    ''' </summary>
    Private Sub clearObjects()
        dtpDate.Enabled = True
        txtNoofCont.Enabled = True
        dtpExpiry.Enabled = True
        dtpExpiry.Text = Now.Date
        txtNoofCont.Text = ""
        dtpDate.Text = Now.Date

        Dim ReturnValue As Object() = LoginAction("Contigently")
        If ReturnValue(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only switches tabs; gintMode and the field values are left as they were.
        tbcConShare.SelectTab("tbcSum")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.md_Insert
        clearObjects()
        tbcConShare.SelectTab("tbcDetail")
    End Sub

    Private Sub dgvConShare_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvConShare.CellDoubleClick
        ' RowIndex -1 is the header row and is ignored.
        If e.RowIndex = -1 Then

        Else
            gintMode = EPSLibrary.FormMode.md_Update
            Dim dgvrTemp As DataGridViewRow
            dgvrTemp = dgvConShare.CurrentRow
            cbo_sub.Text = dgvrTemp.Cells("Name").Value
            dtpDate.Text = dgvrTemp.Cells("IssueDate").Value
            txtNoofCont.Text = dgvrTemp.Cells("NoOfShares").Value
            ' Keeps the original expiry so btnSave_Click can restore it when the edited expiry is
            ' not after the issue date.
            read = CDate(dgvrTemp.Cells("ExpiryDate").Value)
            dtpExpiry.Text = dgvrTemp.Cells("ExpiryDate").Value
            dgvrTemp = Nothing
            ' In update mode only the expiry can change, matching the UPDATE, which sets only
            ' ExpiryDate. A changed subcategory is not saved.
            dtpDate.Enabled = False
            txtNoofCont.Enabled = False

            Dim ReturnValue As Object() = LoginAction("Contigently")
            If ReturnValue(EPSLibrary.FormAccess.UpdateAccess) = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If

            tbcConShare.SelectTab("tbcDetail")
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strSQL As String

        If gintMode = EPSLibrary.FormMode.md_Insert Then
            ' DefaultButton2 makes No the default answer.
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' An issue date before dtCutOffDate ends the save with no message.
                If CDate(Me.dtpDate.Text) >= dtCutOffDate Then

                    ' A False result from CheckFullMrkPrice for the issue date aborts the insert.
                    If CheckFullMrkPrice(Me.dtpDate.Text, False, "") = False Then
                        Exit Sub
                    End If
                    If txtNoofCont.Text = "" Then
                        MsgBox(clsErrorMsg.strClsErrorMsgOrdContShare, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        Exit Sub
                    End If

                    ' Expiry must be strictly later than issue, so a same-day expiry is rejected.
                    If CDate(dtpExpiry.Text) <= CDate(dtpDate.Text) Then
                        MsgBox(clsErrorMsg.strClsErrorMsgOrdExpiryMoreThanIssue, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        Exit Sub
                    End If

                    ' The OleDb placeholders are bound by position in the order the parameters are
                    ' added below. TypeOfShareID is the literal 19, matching RefreshDataGrid's
                    ' filter.
                    strSQL = "Insert into OrdShare(" & _
                        "IssueDate, " & _
                        "NoOfShares, " & _
                        "SubCategoryID, " & _
                        "TypeOfShareID, " & _
                        "ExpiryDate) values(?, ?, ?, 19, ?)"

                    Dim dbconnection As New OleDbConnection(db_conn.ConnectDB)
                    Dim dbcomms As OleDbCommand
                    dbcomms = New OleDbCommand(strSQL, dbconnection)
                    dbcomms.Parameters.Add("IssueDate", OleDbType.Date).Value = CDate(Me.dtpDate.Text)
                    ' CDbl throws InvalidCastException on non-numeric text before the connection
                    ' is opened.
                    dbcomms.Parameters.Add("NoOfShares", OleDbType.Double).Value = CDbl(txtNoofCont.Text)
                    dbcomms.Parameters.AddWithValue("SubCategoryID", Me.cbo_sub.SelectedValue)
                    dbcomms.Parameters.Add("ExpiryDate", OleDbType.Date).Value = CDate(Me.dtpExpiry.Text)
                    dbconnection.Open()
                    ' An OleDbException is shown and then rethrown, so RefreshDataGrid is skipped.
                    ' Finally closes the connection in either case.
                    Try
                        dbcomms.ExecuteNonQuery()
                        Me.tbcConShare.SelectTab("tbcSum")
                    Catch myerror As OleDbException
                        MsgBox(myerror.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                        Throw
                    Finally
                        dbconnection.Close()
                    End Try

                    RefreshDataGrid()
                Else
                    Exit Sub
                End If
            End If
        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' In update mode the cut-off test applies to the expiry date, not the issue date.
                If CDate(dtpExpiry.Text) >= dtCutOffDate Then

                    If CDate(dtpExpiry.Text) <= CDate(dtpDate.Text) Then
                        MsgBox(clsErrorMsg.strClsErrorMsgOrdExpiryMoreThanIssue, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        ' Restores the expiry saved at double-click so the field does not keep the
                        ' rejected value.
                        dtpExpiry.Text = read
                        Exit Sub
                    End If

                    strSQL = "UPDATE OrdShare SET " & _
                    "ExpiryDate = ? " & _
                    "WHERE ID=?"

                    Dim dbconnection As New OleDbConnection(db_conn.ConnectDB)
                    Dim dbcomms As OleDbCommand
                    dbcomms = New OleDbCommand(strSQL, dbconnection)
                    dbcomms.Parameters.Add("ExpiryDate", OleDbType.Date).Value = CDate(Me.dtpExpiry.Text)
                    ' The ID comes from hidden column 0 of the current row.
                    dbcomms.Parameters.AddWithValue("ID", dgvConShare.CurrentRow.Cells(0).Value)
                    dbconnection.Open()
                    Try
                        dbcomms.ExecuteNonQuery()
                        Me.tbcConShare.SelectTab("tbcSum")
                    Catch myerror As OleDbException
                        MsgBox(myerror.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                        Throw
                    Finally
                        dbconnection.Close()
                    End Try

                    RefreshDataGrid()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then

            Dim strSQL As String
            strSQL = "DELETE from OrdShare WHERE ID = ?"

            Dim dbconnection As New OleDbConnection(db_conn.ConnectDB)
            Dim dbcomms As OleDbCommand
            dbcomms = New OleDbCommand(strSQL, dbconnection)
            ' Deletes the row under the grid's current row, again read from hidden column 0.
            dbcomms.Parameters.AddWithValue("ID", dgvConShare.CurrentRow.Cells(0).Value)

            dbconnection.Open()
            Try
                dbcomms.ExecuteNonQuery()
            Catch myerror As OleDbException
                MsgBox(myerror.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                Throw
            Finally
                dbconnection.Close()
                ' Sits in Finally, so the grid reloads even after a failed delete, before the
                ' exception propagates.
                RefreshDataGrid()
            End Try

        End If

    End Sub
End Class
