''' <summary>
''' A Windows form that lists subcategories joined to their main categories in a grid and lets the
''' user add, edit and delete them on a details tab. Double-clicking a row switches gintMode to
''' update, while New or clicking tab index 1 switches it back to insert; btnSave_Click branches on
''' that mode. Saves and deletes first run duplicate-name and dependency checks that show their own
''' message and return False to stop the action. Each write ends with refreshDG, which rebinds the
''' grid and re-decides the Delete button. When Tag holds a calling form, Save and Cancel hide this
''' form, show that form and close.
''' </summary>
Public Class subCategoryFrm
    Private Sub subCategoryFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo and grid are filled here only when no calling form was passed in Tag.
        If Me.Tag Is Nothing Then
            Dim MainCGList1 As String = ""
            ' The professional edition offers every main category except ID 7; any other edition
            ' offers only IDs 1 and 4.
            If blnProfessionalEdition Then
                MainCGList1 = ("Select ID, Name from MainCategory WHERE ID <> 7")
            Else
                MainCGList1 = ("Select ID, Name from MainCategory WHERE ID In(1,4)")
            End If
            clsLibrary.cboMain(cboMain, MainCGList1, "Name", "ID")
            refreshDG()
        End If
    End Sub
    ''' <summary>
    ''' Starts in insert mode. Only a grid double-click sets update mode.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    Private db_conn As New constr
    ''' <summary>
    ''' Access flags indexed by EPSLibrary.FormAccess values. They are read once when the form is
    ''' constructed and used to enable the Save and Delete buttons.
    ''' </summary>
    Private strSecurities() = LoginAction("SubCategory")
    Private Sub refreshDG()
        ' Other methods read cells by position, so the column order matters: 0 is the subcategory
        ' ID (SID), 1 the main name, 2 the subcategory name, 3 the description and 4 the main
        ' category ID.
        Dim strSelect As String = "SELECT SubCategory.ID as SID, MainCategory.Name, SubCategory.Name, SubCategory.Description, MainCategory.ID " & _
        "FROM MainCategory INNER JOIN SubCategory ON MainCategory.ID = SubCategory.MainCategoryID " & _
        "ORDER BY SubCategory.MainCategoryID"
        Dim dtblSub As DataTable = dtblMain(strSelect)
        dgvSub.DataSource = dtblSub
        ' Delete is enabled only with delete access and at least one row to act on.
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvSub.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoSubCategory, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' Main category 1 is refused for new subcategories before any validation runs.
                If cboMain.SelectedValue = 1 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSOneOrd, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
                If btnSaveValidation() = False Then
                    Exit Sub
                End If
                Dim strSub As String = txtSub.Text
                Dim strDescription As String = txtDescription.Text
                ' Name and description are positional OleDb parameters, so they must be added in
                ' this order. NewCategory is set to 1 because checkDependency blocks edits and
                ' deletes of rows whose NewCategory is 0.
                Dim strInsert As String = "INSERT INTO SubCategory(Name, Description, MainCategoryID, NewCategory)" & _
               "VALUES(?, ?, " & cboMain.SelectedValue & ", 1)"

                Dim connInsertNewSub As New OleDb.OleDbConnection(db_conn.ConnectDB)
                Dim cmdInsertNewSub As New OleDb.OleDbCommand(strInsert, connInsertNewSub)
                cmdInsertNewSub.Parameters.AddWithValue("?", strSub)
                cmdInsertNewSub.Parameters.AddWithValue("?", strDescription)
                connInsertNewSub.Open()
                Try
                    cmdInsertNewSub.ExecuteNonQuery()
                    ' When opened from another form, control returns to that form. Otherwise the
                    ' form switches back to the tbcSubB tab.
                    If Me.Tag Is Nothing = False Then
                        Me.Hide()
                        Me.Tag.show()
                        Me.Close()
                    Else
                        tbcSub.SelectTab("tbcSubB")
                    End If
                Catch odbEx As OleDb.OleDbException
                    MsgBox(odbEx.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                Finally
                    connInsertNewSub.Close()
                End Try
                ' The grid is reloaded whether the insert succeeded or raised an OleDbException.
                Call refreshDG()
            End If
        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Dim dependencyChkMode As Integer = 0
                Dim canDelete As Boolean
                ' Cell 4 is the main category ID. Rows under category 4 are checked against the
                ' Options table by SID, and all other rows are checked by their NewCategory flag.
                ' A mode of 0 makes either check show its edit message.
                If Not dgvSub.CurrentRow.Cells(4).Value = 4 Then
                    canDelete = checkDependency(dependencyChkMode)
                    If canDelete = False Then
                        Exit Sub
                    End If
                Else 'bonus sub category only
                    canDelete = checkOptionDependency(dependencyChkMode, CInt(dgvSub.CurrentRow.Cells.Item("SID").Value))
                    If canDelete = False Then
                        Exit Sub
                    End If
                End If

                ' btnSaveValidation tests for an empty name only in insert mode, so update mode
                ' tests it here.
                If txtSub.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
                ' The duplicate-name check runs only when the name changed; otherwise the row
                ' would match itself and be rejected.
                If dgvSub.CurrentRow.Cells.Item("SubCategory.Name").Value <> txtSub.Text Then
                    If btnSaveValidation() = False Then
                        Exit Sub
                    End If
                End If
                Dim strSub As String = txtSub.Text
                Dim strDescription As String = txtDescription.Text

                ' cboMain is disabled during edits, so MainCategoryID keeps the value chosen by
                ' the double-click. The row is located by cell 0, the SID.
                Dim strUpdate As String = "UPDATE SubCategory SET Name = ?, Description = ?, " _
                & "MainCategoryID = " & cboMain.SelectedValue & _
                " WHERE ID = " & dgvSub.CurrentRow.Cells(0).Value
                Dim connUpdateSensitive As New OleDb.OleDbConnection(db_conn.ConnectDB)
                Dim cmdUpdateSensitive As New OleDb.OleDbCommand(strUpdate, connUpdateSensitive)
                cmdUpdateSensitive.Parameters.AddWithValue("?", strSub)
                cmdUpdateSensitive.Parameters.AddWithValue("?", strDescription)
                connUpdateSensitive.Open()
                Try
                    cmdUpdateSensitive.ExecuteNonQuery()
                    tbcSub.SelectTab("tbcSubB")
                Catch odbEx As OleDb.OleDbException
                    MsgBox(odbEx.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                Finally
                    connUpdateSensitive.Close()
                End Try

                Call refreshDG()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing a message: on an empty name in insert mode, or when the name
    ''' already exists under the selected main category. The duplicate check runs only for main
    ''' categories 2 through 6. For example, selected value 3 and a name already under category 3
    ''' gives False, while value 1 skips the check.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean

        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If txtSub.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgSSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
        End If
        Dim strSub As String = txtSub.Text
        Dim blncheckSubCat As Boolean
        If cboMain.SelectedValue = 2 Then
            blncheckSubCat = checkSubCatNameExist(strSub, CShort(2))
            If blncheckSubCat = False Then
                Return False
            End If
        End If
        If cboMain.SelectedValue = 3 Then
            blncheckSubCat = checkSubCatNameExist(strSub, CShort(3))
            If blncheckSubCat = False Then
                Return False
            End If
        End If
        If cboMain.SelectedValue = 4 Then
            blncheckSubCat = checkSubCatNameExist(strSub, CShort(4))
            If blncheckSubCat = False Then
                Return False
            End If
        End If
        If cboMain.SelectedValue = 5 Then
            blncheckSubCat = checkSubCatNameExist(strSub, CShort(5))
            If blncheckSubCat = False Then
                Return False
            End If
        End If
        If cboMain.SelectedValue = 6 Then
            blncheckSubCat = checkSubCatNameExist(strSub, CShort(6))
            If blncheckSubCat = False Then
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub dgvSub_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSub.CellDoubleClick
        ' A header double-click has row index -1 and is ignored.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        gintMode = EPSLibrary.FormMode.md_Update
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Dim xRow As DataGridViewRow = dgvSub.CurrentRow
        ' Assigning Text selects the combo item with that main category name. The fields are then
        ' filled from cells 2 and 3.
        cboMain.Text = CStr(xRow.Cells(1).Value)
        txtSub.Text = CStr(xRow.Cells(2).Value)
        txtDescription.Text = CStr(xRow.Cells(3).Value)
        cboMain.Enabled = False
        ' In edit mode Save depends on update access, whereas clearObject uses save access for new
        ' entries.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
        tbcSub.SelectTab("tbcSubD")
    End Sub

    Private Sub dgvSub_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSub.DataBindingComplete
        ' This runs after every rebind, so refreshDG does not need to hide the ID and description
        ' columns itself.
        With dgvSub
            .Columns("SID").Visible = False
            .Columns("ID").Visible = False
            .Columns("Description").Visible = False

            .Columns("MainCategory.Name").HeaderText = "Main Category"
            .Columns("MainCategory.Name").Width = 260
            .Columns("SubCategory.Name").HeaderText = "Subcategories"
            .Columns("SubCategory.Name").Width = 140
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.Tag Is Nothing = False Then
            Me.Hide()
            Me.Tag.show()
            Me.Close()
        Else
            tbcSub.SelectTab("tbcSubB")
        End If
    End Sub

    Private Sub tbcSub_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcSub.Click
        ' Clicking tab index 1 starts a fresh insert. When a calling form is set, clicking index 0
        ' forces the selection back to index 1.
        If tbcSub.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            Call clearObject()
        ElseIf tbcSub.SelectedIndex = 0 Then
            If Me.Tag Is Nothing = False Then
                tbcSub.SelectedIndex = 1
            End If
        End If
    End Sub

    Private Sub clearObject()
        cboMain.Enabled = True
        ' Index 0 selects the first main category loaded into the combo.
        cboMain.SelectedIndex = 0
        txtSub.Text = ""
        txtDescription.Text = ""
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MsgBox(clsYesNo.strClsYesNoDeleteSub, MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
            ' Rows under main category 1 can never be deleted.
            If dgvSub.CurrentRow.Cells(4).Value = 1 Then 'Ordinary Share
                MsgBox(clsErrorMsg.strClsErrorMsgSDeleteOrd, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            End If
            If dgvSub.CurrentRow.Cells(4).Value = 4 Then 'Bonus Share
                ' Situation 1 makes checkOptionDependency show the delete message, which includes
                ' the latest issue date.
                Dim canDeleteFromOptionDB As Boolean = checkOptionDependency(CShort(1), CInt(dgvSub.CurrentRow.Cells.Item("SID").Value))
                If canDeleteFromOptionDB = False Then
                    Exit Sub
                End If
            End If
            Dim canDelete As Boolean
            ' Every remaining row must also pass the NewCategory check before deletion.
            canDelete = checkDependency(CShort(1))
            If canDelete = False Then
                Exit Sub
            End If
            ' The row to delete is identified by cell 0, the subcategory ID.
            Dim strDelete As String = "DELETE from SubCategory WHERE ID = " & dgvSub.CurrentRow.Cells(0).Value
            dbDeleteOneRecord(strDelete)
            Call refreshDG()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.md_Insert
        Call clearObject()
        tbcSub.SelectTab("tbcSubD")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        closeForm(Me)
    End Sub

    ''' <summary>
    ''' Returns True when no subcategory with this name exists under the given main category.
    ''' Otherwise it shows the duplicate message and returns False. The name is passed as a
    ''' parameter, and the main ID is concatenated into the query.
    ''' </summary>
    Private Function checkSubCatNameExist(ByVal strSub As String, ByVal intMainID As Short) As Boolean

        Dim strSelect As String = "SELECT SubCategory.Name " & _
        "FROM MainCategory INNER JOIN SubCategory ON MainCategory.ID = SubCategory.MainCategoryID " & _
        "WHERE SubCategory.Name = ? AND MainCategory.ID = " & intMainID
        Dim dtblSubName As New DataTable
        Using connSubName As New OleDb.OleDbConnection(db_conn.ConnectDB)
            Using cmdSubName As New OleDb.OleDbCommand(strSelect, connSubName)
                cmdSubName.Parameters.AddWithValue("?", strSub)
                Using daSubName As New OleDb.OleDbDataAdapter(cmdSubName)
                    daSubName.Fill(dtblSubName)
                End Using
            End Using
        End Using
        If dtblSubName.Rows.Count > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSameSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' intSituation 0 selects the edit message, and any other value selects the delete message.
    ''' </summary>
    Private Function checkDependency(ByVal intSituation As Short) As Boolean
        ' A row with NewCategory 0 counts as a dependency. Rows inserted through this form have 1,
        ' so they pass. The row checked is always the grid's current row.
        Dim strSelect As String = "SELECT SubCategory.MainCategoryID " & _
        "FROM SubCategory " & _
        "WHERE SubCategory.NewCategory = 0 AND SubCategory.ID = " & dgvSub.CurrentRow.Cells(0).Value
        Dim dtblSubName As DataTable = dtblMain(strSelect)
        If dtblSubName.Rows.Count > 0 Then
            If intSituation = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSEditSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgSDeleteSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            End If
            Return False
        End If
        Return True
    End Function

    Private Function checkOptionDependency(ByVal intSituation As Short, ByVal intID As Integer) As Boolean
        'Check if that sub exist in Option table
        Dim strSelect As String = "SELECT SubCategoryID, IssueDate FROM Options WHERE SubCategoryID = " & intID & " AND TypeOfShareID = 15 ORDER BY IssueDate DESC"
        ' Any Options row of TypeOfShareID 15 that uses this subcategory blocks the change.
        ' Sorting by IssueDate descending makes Rows(0) the latest issue.
        Dim dtblSubName As DataTable = dtblMain(strSelect)
        If dtblSubName.Rows.Count > 0 Then
            If intSituation = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSEditSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Else
                Dim strErrorMsgSDeleteSub As String
                ' The latest issue date is formatted as day, abbreviated month name and four-digit
                ' year for the delete message.
                strErrorMsgSDeleteSub = clsErrorMsg.strClsErrorMsgSDeleteOption(Format(CDate(dtblSubName.Rows(0).Item("IssueDate")), "dd MMM yyyy"))
                MsgBox(strErrorMsgSDeleteSub, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            End If
            Return False
        End If
        Return True
    End Function

End Class
