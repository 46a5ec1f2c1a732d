' Lists, adds, edits and deletes acquisition share records, which are OrdShare rows with
' TypeOfShareID 7 joined to SubCategory for display. refreshDG fills the browse grid.
' Double-clicking a row copies it into the detail fields and sets gintMode to update, while New or
' the tab click handler resets the fields and sets insert mode. btnSave_Click branches on
' gintMode. Inserts and deletes each open their own OleDb connection and run in a transaction kept
' in ITransaction, so the OrdShare change and its BRSRevised rows commit together. strSecurities
' is read once when the form is built and decides which buttons are enabled.
Option Strict Off
Option Explicit On
Public Class BizAcquisitionFrm
    ''' <summary>
    ''' Starts in insert mode. btnSave_Click uses it to choose INSERT or UPDATE, and
    ''' btnSaveValidation uses it to choose the verb in the data-lock message.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    ''' <summary>
    ''' Holds the transaction of the most recent insert or delete, so a later call replaces it.
    ''' </summary>
    Private ITransaction As IDbTransaction
    Private db_conn As New constr 'declare database connection class'

    ''' <summary>
    ''' Filled when the form instance is constructed and indexed by EPSLibrary.FormAccess values.
    ''' Each entry is compared with True to enable Save or Delete.
    ''' </summary>
    Dim strSecurities() As Object = EPSLibrary.LoginAction("Acquisition")

    Private Sub Commit()
        ' Does nothing when no transaction has been started yet.
        If ITransaction IsNot Nothing Then
            ITransaction.Commit()
        End If
    End Sub

    Private Sub RollBack()
        If ITransaction IsNot Nothing Then
            ITransaction.Rollback()
        End If
    End Sub

    Private Sub BizAcquisitionFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQLsub As String

        ' Limits the combo to subcategories of main category 1. cboMain shows Name and returns ID
        ' as SelectedValue, which save writes into SubCategoryID.
        strSQLsub = "Select ID,Name from SubCategory WHERE MainCategoryID = 1"
        clsLibrary.cboMain(cbo_sub, strSQLsub, "Name", "ID")

        refreshDG()
    End Sub

    Private Sub refreshDG()
        Dim dt As DataTable
        Dim strSQL As String = ""
        ' With the data lock on, only rows issued on or after strDataLockYear are listed, the same
        ' boundary that validation and delete enforce. The value is placed between # marks as an
        ' Access date literal.
        If EPSLibrary.blnDataLock = True Then
            ' OID is the first column, so Cells(0) holds the record ID used by update and delete
            ' even though the column is hidden. FORMAT turns NoOfShares into grouped text, so
            ' 1234567 shows as 1,234,567, and double-click copies that text into txtNoofIssue.
            strSQL = "SELECT OrdShare.ID as OID, Name, IssueDate, FORMAT(NoOfShares, '###,###,###,###,###,###') AS NoOfShares, Remark FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " & _
                    "WHERE TypeOfShareID = 7 AND IssueDate >= #" & EPSLibrary.strDataLockYear & "# " & _
                    "ORDER BY IssueDate"
        Else
            strSQL = "SELECT OrdShare.ID as OID, Name, IssueDate, FORMAT(NoOfShares, '###,###,###,###,###,###') AS NoOfShares, Remark " & _
                    "FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " & _
                    "WHERE TypeOfShareID = 7 " & _
                    "ORDER BY IssueDate"
        End If

        dt = clsLibrary.dtblMain(strSQL)

        dgvAcquisition.DataSource = dt
        ' Delete is enabled only with delete access and at least one listed row.
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvAcquisition.Rows.Count > 0 Then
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
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If btnSaveValidation() = False Then
                    Exit Sub
                End If

                Dim Insert_CMD, Select_SQL As String
                Dim dCommand As OleDb.OleDbCommand
                Dim dConnection As OleDb.OleDbConnection
                Dim custID As Integer
                Dim i As Integer

                ' Finds shares of types 2, 4, 5 and 8 issued on or after the new date. Each one
                ' gets a BRSRevised row linked to the new acquisition. The query runs through
                ' dtblMain before this form's transaction starts.
                Select_SQL = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"
                Dim dt As DataTable = clsLibrary.dtblMain(Select_SQL)

                ' Called with the new date before the insert. Its table is used only for the
                ' message shown when dt has rows.
                Dim dtblRevised As DataTable = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)

                ' Only Remark is passed as a positional OleDb parameter. The other values are
                ' concatenated, and the share type is fixed at 7.
                Insert_CMD = "INSERT INTO OrdShare(IssueDate, NoOfShares, SubCategoryID, TypeOfShareID, Remark)" & _
                            "VALUES(#" & dtpDate.Text & "#, " & CDbl(txtNoofIssue.Text) & ", " & cbo_sub.SelectedValue & ", 7, ?)"

                dConnection = New OleDb.OleDbConnection(db_conn.ConnectDB())
                dCommand = New OleDb.OleDbCommand(Insert_CMD, dConnection)
                dCommand.Parameters.AddWithValue("@Remark", txtRemark.Text)

                dConnection.Open()
                ITransaction = dCommand.Connection.BeginTransaction()
                dCommand.Transaction = ITransaction

                Try
                    dCommand.ExecuteScalar()
                    ' Cleared because none of the later commands on this object has a placeholder.
                    dCommand.Parameters.Clear()

                    ' @@IDENTITY is read on the same connection straight after the OrdShare
                    ' insert. It must run before the BRSRevised inserts, since those would change
                    ' the value it returns.
                    Select_SQL = "SELECT @@IDENTITY"
                    dCommand.CommandText = Select_SQL
                    custID = CInt(dCommand.ExecuteScalar())

                    'BRSRevised'
                    With dt
                        If dt.Rows.Count > 0 Then
                            For i = 0 To dt.Rows.Count - 1
                                ' The new ID is written as both ShareID and TransID, with the
                                ' issued amount, RevisedAmt 0 and the later share's type. For
                                ' example, dt rows (12, type 2) and (15, type 5) with new ID 40
                                ' and 1000 shares produce (12,7,40,40,1000,0,2) and
                                ' (15,7,40,40,1000,0,5). Delete later finds these rows by TransID
                                ' 40 and ShareType 7.
                                Insert_CMD = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                "Values(" & dt.Rows(i)("ID") & ", 7, " & custID & ", " & custID & ", " & CDbl(txtNoofIssue.Text) & ", 0, " & dt.Rows(i)("TypeOfShareID") & ")"

                                dCommand.CommandText = Insert_CMD
                                dCommand.ExecuteNonQuery()
                            Next
                        End If
                    End With

                    ' The information message appears before Commit, so the transaction stays open
                    ' while the dialog is shown.
                    If dt.Rows.Count > 0 Then
                        Dim strErrorMsg As String = clsErrorMsg.errorMsgNonRevised(dtblRevised)
                        MsgBox(strErrorMsg, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                    End If

                    ITransaction.Commit()
                    tcbBizComb.SelectTab("tcbBrowse")
                Catch ex As OleDb.OleDbException
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    dCommand.Dispose()
                    dConnection.Close()
                End Try
                refreshDG()
            End If

        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If btnSaveValidation() = False Then
                    Exit Sub
                End If

                Dim Save_SQL, Select_SQL As String
                Dim dCommand As OleDb.OleDbCommand
                Dim dConnection As OleDb.OleDbConnection

                ' The update path runs the same query but writes no BRSRevised rows. It only
                ' decides whether to show the revision message.
                Select_SQL = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"
                Dim dt As DataTable = clsLibrary.dtblMain(Select_SQL)

                Dim dtblRevised As DataTable = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)

                ' The WHERE clause takes the hidden OID from the current grid row, so that row
                ' must still be the one that was double-clicked. IssueDate is rewritten from
                ' dtpDate, which is disabled in edit mode.
                Save_SQL = "UPDATE OrdShare SET IssueDate = #" & dtpDate.Text & "#, NoOfShares = " & CDbl(txtNoofIssue.Text) & ", " & _
                            "SubCategoryID = " & cbo_sub.SelectedValue & ", TypeOfShareID = 7, Remark = ? " & _
                            "WHERE ID = " & dgvAcquisition.CurrentRow.Cells(0).Value

                dConnection = New OleDb.OleDbConnection(db_conn.ConnectDB())
                dCommand = New OleDb.OleDbCommand(Save_SQL, dConnection)
                dCommand.Parameters.AddWithValue("@Remark", txtRemark.Text)

                ' The single UPDATE runs without a transaction. Errors are shown but not rethrown,
                ' so refreshDG still runs.
                dConnection.Open()
                Try
                    dCommand.ExecuteNonQuery()

                    If dt.Rows.Count > 0 Then
                        Dim strErrorMsg As String = clsErrorMsg.errorMsgNonRevised(dtblRevised)
                        MsgBox(strErrorMsg, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                    End If

                    tcbBizComb.SelectTab("tcbBrowse")
                Catch ex As OleDb.OleDbException
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                Finally
                    dConnection.Close()
                End Try
                refreshDG()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order: market price, data lock, empty amount, zero amount. The first failure
    ''' returns False. Text that is neither empty nor numeric reaches CDbl and raises an exception.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        If EPSLibrary.CheckFullMrkPrice(dtpDate.Text, False, "") = False Then
            Return False
        End If

        If EPSLibrary.blnDataLock = True Then
            ' Issue dates earlier than the lock date are rejected, and the message uses "edit" or
            ' "save" depending on gintMode.
            If CDate(dtpDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
                Dim strErrMsg As String = ""
                If gintMode = EPSLibrary.FormMode.md_Update Then
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "issue date")
                Else
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "issue date")
                End If

                MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        If txtNoofIssue.Text = "" Then
            Dim strErrMsg As String = clsErrorMsg.strClsErrMsgComNoSecurities("shares")
            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        If CDbl(txtNoofIssue.Text) = 0 Then
            Dim strErrMsg As String = clsErrorMsg.strClsErrMsgComSecuritiesZero("shares")
            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        Return True
    End Function

    Private Sub dgvAcquisition_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAcquisition.CellDoubleClick
        ' Update mode is set before the header check, so double-clicking a header still leaves the
        ' form in update mode without loading any fields.
        gintMode = EPSLibrary.FormMode.md_Update
        Dim drSelected As DataGridViewRow
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        drSelected = dgvAcquisition.CurrentRow
        ' Cell positions follow the SELECT order: 1 Name, 2 IssueDate, 3 NoOfShares. Setting Text
        ' selects the combo item by its display name.
        cbo_sub.Text = drSelected.Cells(1).Value
        dtpDate.Text = drSelected.Cells(2).Value
        txtNoofIssue.Text = drSelected.Cells(3).Value
        ' Remark may be null in the table, so DBNull is turned into an empty string.
        If drSelected.Cells("Remark").Value Is DBNull.Value Then
            txtRemark.Text = ""
        Else
            txtRemark.Text = drSelected.Cells("Remark").Value
        End If

        drSelected = Nothing

        ' In edit mode Save depends on update access. clearObject uses save access for new
        ' records.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If

        ' The issue date cannot be changed while editing.
        dtpDate.Enabled = False
        tcbBizComb.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Runs after every rebinding by refreshDG. The column names must match the aliases in its
    ''' SELECT.
    ''' </summary>
    Private Sub dgvAcquisition_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvAcquisition.DataBindingComplete
        With dgvAcquisition
            .Columns("OID").Visible = False

            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 135

            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 110
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("NoOfShares").HeaderText = "Number Of Shares"
            .Columns("NoOfShares").Width = 135
            .Columns("NoOfShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            .Columns("Remark").Visible = False
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' DefaultButton2 makes No the default answer.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation, _
                    EPSLibrary.strErrorMsgTitle) = MsgBoxResult.No Then
            Exit Sub
        End If

        If EPSLibrary.blnDataLock = True Then
            ' The data-lock check uses the grid's IssueDate, so rows dated before the lock date
            ' cannot be deleted.
            If CDate(dgvAcquisition.CurrentRow.Cells("IssueDate").Value) < CDate(EPSLibrary.strDataLockYear) Then
                Dim strErrMsg As String = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date")
                MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
        End If

        Dim intShareID As Integer = dgvAcquisition.CurrentRow.Cells(0).Value
        ' Finds the BRSRevised rows created at insert, where TransID holds the acquisition ID and
        ' ShareType is 7. They are read before the transaction opens.
        Dim BRS_SQL As String = _
                "SELECT ID FROM BRSRevised WHERE TransID = " & intShareID & " AND ShareType = 7"
        Dim tblBRS As DataTable = clsLibrary.dtblMain(BRS_SQL)

        Dim Delete_CMD As String = _
            "DELETE from OrdShare WHERE ID = " & intShareID

        Dim cnDBCon As New OleDb.OleDbConnection(db_conn.ConnectDB())
        Dim cmdDBCom As New OleDb.OleDbCommand(Delete_CMD, cnDBCon)

        cnDBCon.Open()
        ' One transaction covers the OrdShare delete and every matching BRSRevised delete.
        ITransaction = cmdDBCom.Connection.BeginTransaction
        cmdDBCom.Transaction = ITransaction

        Try
            cmdDBCom.ExecuteNonQuery()

            'BRSRevised'
            With tblBRS
                Dim intBRCount As Integer
                For intBRCount = 0 To .Rows.Count - 1
                    Delete_CMD = "DELETE FROM BRSRevised WHERE ID = " & tblBRS.Rows(intBRCount).Item("ID")
                    cmdDBCom.CommandText = Delete_CMD
                    cmdDBCom.ExecuteNonQuery()
                Next
            End With

            ITransaction.Commit()
        Catch objExcept As OleDb.OleDbException
            MsgBox(objExcept.ToString(), MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            ' Because the refresh is in Finally, the grid reloads even when the exception is
            ' rethrown.
            Throw
        Finally
            cnDBCon.Close()
            refreshDG()
        End Try
    End Sub

    Private Sub tcbBizComb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbBizComb.Click
        ' Clicking the tab control while the second tab is selected resets the form to a blank
        ' insert.
        If tcbBizComb.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            clearObject()
        End If
    End Sub

    Private Sub clearObject()
        gbodata.Enabled = True

        txtNoofIssue.Text = ""
        ' Selects the first subcategory, and the date defaults to today.
        cbo_sub.SelectedIndex = 0
        dtpDate.Text = Now.Date
        dtpDate.Enabled = True
        txtRemark.Text = ""

        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbBizComb.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.md_Insert
        clearObject()
        tcbBizComb.SelectTab("tcbDetail")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing is delegated to clsLibrary.closeForm.
        clsLibrary.closeForm(Me)
    End Sub
End Class
