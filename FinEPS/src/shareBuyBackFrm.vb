' Maintains OrdShare rows with TypeOfShareID 3 through a browse grid and a detail tab. A buy-back
' is stored as a negative share count and a resale as a positive one. Double-clicking a grid row
' loads it into the detail controls and sets update mode; the New button and a click on the detail
' tab clear the controls and set insert mode, and btnSave_Click reads gintMode to choose between
' INSERT and UPDATE. Before writing, btnSaveValidation calls chkExisting, which stores the share
' total up to the chosen date in the Share field for the quantity check. Inserts and deletes use a
' transaction held in ITransaction that also writes or removes the linked BRSRevised rows.
Imports System.Data.OleDb

Public Class shareBuyBackFrm
    'Global variables declaration
    Dim gintMode As Integer = EPSLibrary.FormMode.md_Insert '0 - insert mode, 1 -edit mode
    ''' <summary>
    ''' Holds the transaction most recently begun by the insert branch of btnSave_Click or by
    ''' btnDelete_Click; the update branch never sets it.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    ''' <summary>
    ''' Share total up to the purchase date, written by chkExisting on every validation; in update
    ''' mode btnSaveValidation then takes out the edited row's own count.
    ''' </summary>
    Dim Share As Long = 0
    Dim db_conn As New constr
    ''' <summary>
    ''' Indexed by EPSLibrary.FormAccess values and compared with True to enable the Save and Delete
    ''' buttons.
    ''' </summary>
    Dim strSecurities() As Object = EPSLibrary.LoginAction("ShareBuyback") 'user rights

    ''' <summary>
    ''' Commits the transaction last stored in ITransaction, and does nothing if none has been
    ''' begun.
    ''' </summary>
    Private Sub Commit()
        If ITransaction IsNot Nothing Then
            ITransaction.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Rolls back the transaction last stored in ITransaction, and does nothing if none has been
    ''' begun.
    ''' </summary>
    Private Sub RollBack()
        If ITransaction IsNot Nothing Then
            ITransaction.Rollback()
        End If
    End Sub

    Private Sub shareBuyBackFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Fill Sub Category Combobox
        Dim strSQLComboSub As String = "Select ID,Name from SubCategory WHERE MainCategoryID = 1"
        ' Name is the text shown and ID becomes SelectedValue, which the INSERT and UPDATE
        ' statements write as SubCategoryID.
        Call clsLibrary.cboMain(cbo_Sub, strSQLComboSub, "Name", "ID")
        'refresh data grid
        Call RefreshDG()
    End Sub

    ''' <summary>
    ''' Reloads the grid with every TypeOfShareID 3 row. Delete is enabled only when the user has
    ''' delete rights and the grid has rows.
    ''' </summary>
    Private Sub RefreshDG()
        Dim dtblShareBuy As DataTable
        Dim strSQL As String = ""

        If EPSLibrary.blnDataLock Then
            ' With the data lock on, rows dated before strDataLockYear are left out. FORMAT
            ' returns text, so the NoOfShares column holds strings such as "-1,500" for a buy-back
            ' of 1500; the double-click handler and the update validation read the sign back from
            ' the leading "-".
            strSQL = "SELECT OrdShare.ID as OID, Name, IssueDate, FORMAT(NoOfShares, '###,###,###,###,###,###') AS NoOfShares" & _
                   " FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID" & _
                   " WHERE TypeOfShareID = 3 AND IssueDate >= #" & EPSLibrary.strDataLockYear & "#" & _
                   " ORDER BY IssueDate"
        Else
            strSQL = "SELECT OrdShare.ID as OID, Name, IssueDate, FORMAT(NoOfShares, '###,###,###,###,###,###') AS NoOfShares" & _
                    " FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID" & _
                    " WHERE TypeOfShareID = 3" & _
                    " ORDER BY IssueDate"
        End If

        dtblShareBuy = clsLibrary.dtblMain(strSQL)
        dgvShareBuy.DataSource = dtblShareBuy

        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvShareBuy.Rows.Count > 0 Then
                btnDelete.Enabled = True 'enable delete button
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            Dim ShareDesc As String = ""
            Dim strSQL As String

            ' Insert mode needs a direction before the confirmation prompt; update mode makes the
            ' same check inside btnSaveValidation.
            If rdoBuyBack.Checked = False And rdoReverse.Checked = False Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdPlsSelect, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If

            If rdoBuyBack.Checked Then
                ShareDesc = clsYesNo.strClsYesNoShareBuyBack
            ElseIf rdoReverse.Checked Then
                ShareDesc = clsYesNo.strClsYesNoResaleTreasury
            End If

            ' The prompt text depends on the chosen direction, and validation runs only after the
            ' user answers Yes.
            If MsgBox(ShareDesc, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' validation
                If Not btnSaveValidation() Then
                    Exit Sub
                End If

                'get data which are subsequent with the transaction
                strSQL = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpPurchase.Text & "#"
                ' Rows of types 2, 4, 5 and 8 dated on or after the purchase date are read before
                ' the insert; each one gets a BRSRevised row that points at the new transaction.
                Dim dtbl As DataTable = clsLibrary.dtblMain(strSQL)

                'count revised transaction data
                Dim dtblCount As DataTable = clsRevise.CountRevised(False, False, dtpPurchase.Text, False, 0, 0)

                strSQL = "INSERT INTO OrdShare(IssueDate, NoOfShares, SubCategoryID, TypeOfShareID)values(#" & dtpPurchase.Text & "#, "
                If rdoBuyBack.Checked Then
                    ' Putting "-" in front of the text before CDbl stores a buy-back as negative,
                    ' so "250" becomes -250; a resale keeps the positive value.
                    strSQL = strSQL & CStr(CDbl("-" & txtNoIssue.Text)) & ", " & cbo_Sub.SelectedValue & ", 3)"
                Else
                    strSQL = strSQL & CStr(CDbl(txtNoIssue.Text)) & ", " & cbo_Sub.SelectedValue & ", 3)"
                End If

                ' A fresh connection per save; the OrdShare insert and all BRSRevised inserts
                ' share one transaction, so they commit or roll back together.
                Dim oleCn As New OleDbConnection(db_conn.ConnectDB)
                Dim objCmd As New OleDbCommand(strSQL, oleCn)
                oleCn.Open()

                'set transaction
                ITransaction = objCmd.Connection.BeginTransaction
                objCmd.Transaction = CType(ITransaction, OleDbTransaction)

                Dim intmax As Integer
                Try
                    objCmd.ExecuteScalar()

                    ' @@IDENTITY on the same connection returns the ID created by the insert just
                    ' run. That ID is written as both ShareID and TransID, and btnDelete_Click
                    ' later finds these rows by TransID with ShareType 3.
                    strSQL = "SELECT @@IDENTITY"
                    objCmd.CommandText = strSQL
                    intmax = CInt(objCmd.ExecuteScalar())

                    'insert into BRSRevised
                    With dtbl
                        If .Rows.Count > 0 Then
                            For I As Integer = 0 To .Rows.Count - 1
                                ' ShareAvailableAmt gets the unsigned entered count, RevisedAmt
                                ' starts at 0, and RevisionType copies the later row's
                                ' TypeOfShareID.
                                strSQL = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                         "Values(" & .Rows(I)("ID") & ", 3, " & intmax & ", " & intmax & ", " & CDbl(txtNoIssue.Text) & ", 0, " & .Rows(I)("TypeOfShareID") & ")"
                                objCmd.CommandText = strSQL
                                objCmd.ExecuteNonQuery()
                            Next
                        End If
                    End With

                    If dtbl.Rows.Count > 0 Then
                        ' The message is shown before Commit, so the transaction stays open until
                        ' the user closes the box.
                        Dim msg As String = clsErrorMsg.errorMsgNonRevised(dtblCount)
                        MsgBox(msg, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                    End If

                    ITransaction.Commit() 'commit transaction
                    ' The view returns to the browse tab only when every statement succeeded.
                    Me.tcbShareBuyBuy.SelectTab("tcbBrowse")
                Catch oleDbError As OleDbException
                    MsgBox(oleDbError.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ' Undoes the OrdShare insert and any BRSRevised rows already written in this
                    ' transaction.
                    ITransaction.Rollback() 'rollback
                    ' After rollback the Finally block disposes the command and closes the
                    ' connection.
                Finally
                    objCmd.Dispose()
                    oleCn.Close()
                End Try

                'must call this funct after ITransaction construction
                Call RefreshDG()
            End If

        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
            ' The update runs as a single statement with no transaction, and BRSRevised rows are
            ' not touched.
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' validation
                If Not btnSaveValidation() Then
                    Exit Sub
                End If

                'get data which are subsequent with the transaction
                Dim strSQL As String = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpPurchase.Text & "#"
                ' This result is only used to decide whether to show the revision message.
                Dim dtblSub As DataTable = clsLibrary.dtblMain(strSQL)

                'count revised transaction data
                Dim dtblCount As DataTable = clsRevise.CountRevised(False, False, dtpPurchase.Text, False, 0, 0)

                strSQL = "UPDATE OrdShare SET IssueDate = #" & dtpPurchase.Text & "#, "
                If rdoBuyBack.Checked Then
                    ' Same sign rule as the insert: buy-backs are negative and resales positive.
                    strSQL = strSQL & "NoOfShares = " & CStr(CDbl("-" & txtNoIssue.Text)) & ", "
                Else
                    strSQL = strSQL & "NoOfShares = " & CStr(CDbl(txtNoIssue.Text)) & ",  "
                End If
                ' The target row is taken from hidden cell 0 (OID) of the grid's current row,
                ' which is the row loaded by the double-click.
                strSQL = strSQL & "SubCategoryID = " & cbo_Sub.SelectedValue & ", TypeOfShareID = 3 " & "WHERE ID = " & dgvShareBuy.CurrentRow.Cells(0).Value

                Dim oleCn As New OleDbConnection(db_conn.ConnectDB)
                Dim oleCmd As New OleDbCommand(strSQL, oleCn)

                oleCn.Open()
                Try
                    oleCmd.ExecuteNonQuery()

                    'Display message in case of revised data
                    If dtblSub.Rows.Count > 0 Then
                        Dim msg As String = clsErrorMsg.errorMsgNonRevised(dtblCount)
                        MsgBox(msg, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                    End If

                    Me.tcbShareBuyBuy.SelectTab("tcbBrowse")
                Catch oleDbError As OleDbException
                    MsgBox(oleDbError.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                Finally
                    oleCn.Close()
                End Try

                Call RefreshDG()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False after showing a message as soon as one check fails. chkExisting must run
    ''' before the quantity check, because it refreshes Share.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        'check full market price function
        If Not EPSLibrary.CheckFullMrkPrice(dtpPurchase.Text, False, "") Then
            Return False
        End If

        'text validation - number of shares
        If txtNoIssue.Text = "" OrElse Not IsNumeric(txtNoIssue.Text) Then
            Dim errMsg As String = clsErrorMsg.strClsErrMsgComNoSecurities("shares")
            MsgBox(errMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CDbl(txtNoIssue.Text) = 0.0 Then
            Dim errMsg As String = clsErrorMsg.strClsErrMsgComSecuritiesZero("shares")
            MsgBox(errMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        If Not chkExisting() Then
            Return False
        End If

        If gintMode = EPSLibrary.FormMode.md_Update Then
            If rdoBuyBack.Checked = False And rdoReverse.Checked = False Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdPlsSelect, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        If EPSLibrary.blnDataLock Then
            ' Dates before strDataLockYear are refused; only the verb in the message ("save" or
            ' "edit") depends on the mode.
            If DateTime.Compare(CType(dtpPurchase.Text, Date), CType(EPSLibrary.strDataLockYear, Date)) < 0 Then
                Dim strLockMsg As String = ""

                If gintMode = EPSLibrary.FormMode.md_Insert Then
                    strLockMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "date of purchase")
                Else
                    strLockMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "date of purchase")
                End If
                MsgBox(strLockMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        'validation - number of shares alloted
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            ' Both buy-backs and resales are limited by the total. For example, if Share is 1000,
            ' entering 1200 fails and entering 1000 passes.
            If CDbl(txtNoIssue.Text) > Share Then
                Dim errMsg As String = clsErrorMsg.strClsErrorMsgInssuficient(dtpPurchase.Text, CStr(Share))
                MsgBox(errMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        Else
            ' chkExisting's total already includes the edited row, so its count is taken out
            ' first. For a buy-back shown as "-200", splitting on "-" gives 200, which is added
            ' back, so a total of 800 becomes 1000. For a resale of 300, the 300 is subtracted.
            Dim strbuybackvalue As String = Trim(CStr(CDbl(dgvShareBuy.CurrentRow.Cells(3).Value)))
            If strbuybackvalue.IndexOf("-") > -1 Then
                Dim str() As String = Split(Trim(CStr(CDbl(dgvShareBuy.CurrentRow.Cells(3).Value))), "-")
                Share += CDbl(str(1))
            Else
                Share -= CDbl(dgvShareBuy.CurrentRow.Cells(3).Value)
            End If

            If CDbl(txtNoIssue.Text) > Share Then
                Dim errMsg As String = clsErrorMsg.strClsErrorMsgInssuficient(dtpPurchase.Text, CStr(Share))
                MsgBox(errMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                ' Exit Function in a Boolean function returns False, so the save stops just as it
                ' does with Return False.
                Exit Function
            End If
        End If

        Return True
    End Function

    Private Sub dgvShareBuy_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvShareBuy.CellDoubleClick
        ' A double-click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        'assign Edit Mode
        gintMode = EPSLibrary.FormMode.md_Update

        With dgvShareBuy.CurrentRow
            cbo_Sub.Text = CStr(.Cells(1).Value)
            dtpPurchase.Text = CStr(.Cells(2).Value)

            ' Setting a direction radio raises its CheckedChanged handler, which clears
            ' txtNoIssue. That is why the count is assigned after the radio is checked. Splitting
            ' "-1,500" on "-" leaves "1,500" with the separator kept.
            Dim strbuybackvalue As String = Trim(CStr(.Cells(3).Value))
            If strbuybackvalue.IndexOf("-") > -1 Then
                rdoBuyBack.Checked = True
                Dim str() As String = Split(Trim(CStr(.Cells(3).Value)), "-")
                txtNoIssue.Text = str(1)
            Else
                rdoReverse.Checked = True
                txtNoIssue.Text = CStr(.Cells(3).Value)
            End If
        End With

        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True 'enable save button
        Else
            btnSave.Enabled = False
        End If
        ' The date is locked while editing, so the update keeps the row's original purchase date.
        dtpPurchase.Enabled = False
        tcbShareBuyBuy.SelectTab("tcbDetail")
    End Sub

    Private Sub dgvShareBuy_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvShareBuy.DataBindingComplete
        With dgvShareBuy
            ' Column names come from the aliases in RefreshDG's query; OID is hidden but still
            ' read as cell 0 by edit and delete.
            .Columns("OID").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 135
            .Columns("IssueDate").HeaderText = "Transaction Date"
            .Columns("IssueDate").Width = 135
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfShares").HeaderText = "Number of Shares"
            .Columns("NoOfShares").Width = 135
            .Columns("NoOfShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

            If EPSLibrary.blnDataLock Then
                ' Rows dated before the lock date cannot be deleted.
                If DateTime.Compare(CType(dgvShareBuy.CurrentRow.Cells("IssueDate").Value, Date), CType(EPSLibrary.strDataLockYear, Date)) < 0 Then
                    Dim strLockMsg As String = ""
                    strLockMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "date of purchase")

                    MsgBox(strLockMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
            End If

            Dim intOrdShareID As Integer = CInt(dgvShareBuy.CurrentRow.Cells(0).Value)

            'select revised data in BRSRevised table
            Dim strSQLRevised As String = "SELECT ID FROM BRSRevised WHERE TransID = " & intOrdShareID & " AND ShareType = 3"
            ' BRSRevised rows created when this transaction was inserted are collected before the
            ' transaction opens, using the same TransID and ShareType 3 that the insert wrote.
            Dim dtbl As DataTable = clsLibrary.dtblMain(strSQLRevised)

            Dim strSQL As String = "DELETE from OrdShare WHERE ID = " & intOrdShareID

            Dim oleCn As New OleDbConnection(db_conn.ConnectDB)
            Dim objCmd As New OleDbCommand(strSQL, oleCn)

            oleCn.Open()
            'set transaction
            ITransaction = objCmd.Connection.BeginTransaction
            objCmd.Transaction = CType(ITransaction, OleDbTransaction)

            Try
                ' The OrdShare row and its BRSRevised rows are deleted in one transaction, so a
                ' failure leaves both in place.
                objCmd.ExecuteNonQuery()

                With dtbl
                    'remove from BRSRevised table
                    For I As Integer = 0 To .Rows.Count - 1
                        strSQL = "DELETE FROM BRSRevised WHERE ID = " & .Rows(I)("ID")
                        objCmd.CommandText = strSQL
                        objCmd.ExecuteNonQuery()
                    Next
                End With

                ITransaction.Commit() 'commit transaction

            Catch oleDbError As OleDbException
                MsgBox(oleDbError.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                ITransaction.Rollback() 'rollback
            Finally
                oleCn.Close()
                ' The grid is reloaded whether the delete committed or rolled back.
                RefreshDG()
            End Try
        End If
    End Sub

    Private Sub tcbShareBuyBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbShareBuyBuy.Click
        ' A click while index 1 is selected resets the form to insert mode and clears the detail
        ' controls.
        If tcbShareBuyBuy.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            Call ClearObject()
        End If
    End Sub

    ''' <summary>
    ''' Resets the detail controls for a new entry. The quantity box stays disabled until a
    ''' direction radio is checked, and unchecking both radios does not enable it again.
    ''' </summary>
    Private Sub ClearObject()
        gbo_data.Enabled = True
        txtNoIssue.Text = ""
        ' Index 0 requires the sub-category combo to hold at least one item.
        cbo_Sub.SelectedIndex = 0
        dtpPurchase.Text = CStr(Now.Date)
        dtpPurchase.Enabled = True

        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True 'enable save button
        Else
            btnSave.Enabled = False
        End If

        txtNoIssue.Enabled = False

        rdoBuyBack.Checked = False
        rdoReverse.Checked = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbShareBuyBuy.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call ClearObject()
        ' ClearObject runs before the mode is set; neither step depends on the other.
        gintMode = EPSLibrary.FormMode.md_Insert
        tcbShareBuyBuy.SelectTab("tcbDetail")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    ''' <summary>
    ''' Totals the ordinary shares recorded up to the purchase date in OrdShare, PrefTrans,
    ''' LoanStockTrans and OptionTrans, and stores the sum in Share.
    ''' </summary>
    Private Function chkExisting() As Boolean
        Dim dtblTotal As DataTable
        Dim intI As Short
        Dim lngSum As Long = 0

        ' IIf turns a negative or empty (Null) sum into 0. For example, totals of 1000, 200, 0 and
        ' 0 give Share = 1200.
        Dim SQl As String = "SELECT IIf(SUM(NoOfShares) > 0, SUM(NoOfShares), 0) as total FROM OrdShare WHERE IssueDate <= #" & dtpPurchase.Text & "#" & _
                            " UNION ALL SELECT IIf(sum(NoOfOrdShares) > 0, sum(NoOfOrdShares), 0) as total FROM PrefTrans WHERE TransDate <= #" & dtpPurchase.Text & "#" & _
                            " UNION ALL SELECT IIf(sum(NoOfOrdShares) > 0, sum(NoOfOrdShares), 0) as total FROM LoanStockTrans WHERE TransDate <= #" & dtpPurchase.Text & "#" & _
                            " UNION ALL SELECT IIf(sum(NoOfOrdShares) > 0, sum(NoOfOrdShares), 0) as total FROM OptionTrans WHERE TransDate <= #" & dtpPurchase.Text & "# "

        dtblTotal = clsLibrary.dtblMain(SQl)

        With dtblTotal
            If .Rows.Count > 0 Then
                For intI = 0 To .Rows.Count - 1
                    ' Zero totals are skipped; the others are added into a Long.
                    If Not .Rows(intI).Item("total") = 0 Then
                        lngSum += .Rows(intI).Item("total")
                    End If
                Next

                Share = lngSum
                Return True
            Else
                ' Only reached when the query returns no rows at all; validation then stops.
                MsgBox(clsErrorMsg.strClsErrorMsgBuyBack, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End With
    End Function

    Private Sub rdoBuyBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBuyBack.CheckedChanged
        ' Choosing a direction enables the quantity box and clears any earlier count.
        If rdoBuyBack.Checked Then
            txtNoIssue.Enabled = True
            txtNoIssue.Text = ""
        End If
    End Sub

    Private Sub rdoReverse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReverse.CheckedChanged
        If rdoReverse.Checked Then
            txtNoIssue.Enabled = True
            txtNoIssue.Text = ""
        End If
    End Sub
End Class
