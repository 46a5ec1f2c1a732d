Imports System.Data.OleDb

''' <summary>
''' Preference Share to Ordinary Share Conversion. PrefShareRedemption, frmLoanStockConversion and
''' LoanStockRedemption are this screen, recording into their own tables: their constructors set
''' strType and blnConvert. Summary lists the securities and the picked one's transactions; Data Entry
''' takes the date, the number converted or redeemed (for a conversion also the ordinary shares at the
''' ratio in force) and the dividend, or interest and bond discount, paid with it in each month of the
''' financial year up to that date.
''' </summary>
Public Class frmPrefShareConversion

    ' "pref" or "ls", as clsIssuePrefLoanStock names them; conversion or redemption.
    Protected strType As String = "pref"
    ''' <summary>
    ''' Load reads strType and blnConvert once to pick every table, column, label and right, so a
    ''' screen built on this one has to set both in its constructor, before Load runs.
    ''' </summary>
    Protected blnConvert As Boolean = True

    ''' <summary>
    ''' Chooses the element of strSecurities that gates Save in ClearObjects, and whether
    ''' btnSave_Click builds an INSERT or an UPDATE.
    ''' </summary>
    Dim intMode As Integer = EPSLibrary.FormMode.md_Insert '0 for add, 1 for edit
    ''' <summary>
    ''' Holds the transaction of the save or delete in progress. Each of those opens its own
    ''' connection and begins its own transaction.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    ''' <summary>
    ''' ConnectDB supplies the connection string for each save and delete connection.
    ''' </summary>
    Dim db_conn As New constr
    ''' <summary>
    ''' Rights returned by LoginAction, indexed by EPSLibrary.FormAccess values and, in
    ''' ClearObjects, by intMode.
    ''' </summary>
    Dim strSecurities() As String
    ' Table and columns of this screen's transactions, and the share table they come out of.
    Dim strTable, strShareCol, strNoCol, strRatioCol, strYearCol, strShareTable, strBalanceCol, strAmtCol As String
    ''' <summary>
    ''' intTypeOfShareID goes into a new transaction row. intTypeOfShare, together with TransId and
    ''' TypeOfTransaction, keys this screen's rows in DivPaymentDetails.
    ''' </summary>
    Dim intTypeOfShareID, intTypeOfShare As Integer
    ' The transaction being edited, its number (back on the balance while it is edited), the
    ' financial year of the date and the ratio in force on it.
    Dim intTransID, intYearID, intRatioID As Integer
    ''' <summary>
    ''' decOldNo is 0 on an add. On an edit, validation adds it back to the balance and the save
    ''' moves the balance by the difference, so editing 100 to 150 takes 50 more. decConvFrom and
    ''' decConvTo are the ratio found by LoadExpense.
    ''' </summary>
    Dim decOldNo, decConvFrom, decConvTo As Decimal
    ' The payment rows as loaded: the grid validators take a row's stored amount out of the paid total.
    Dim dtblExpense, dtblStored As DataTable

    ''' <summary>
    ''' Every later query is built by concatenating the names set here, so each strType and
    ''' blnConvert combination must fill all of them.
    ''' </summary>
    Private Sub frmPrefShareConversion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The word is used beyond display. lblTrans.Text is passed to loanStockDataTable and, in
        ' lower case, to the payment validators.
        Dim strWord As String = IIf(blnConvert, "Conversion", "Redemption")

        ' For example, "ls" with blnConvert False gives table LoanStockRedemption, count column
        ' NoOfLoanStock, year column YearID and amount column AmtRedemption.
        If strType = "pref" Then
            strShareTable = "PrefShare" : strShareCol = "PresShareID" : strBalanceCol = "PrefShareBalance"
            intTypeOfShare = 9 : strRatioCol = "PrefShareRatioId"
            strTable = IIf(blnConvert, "PrefTrans", "PrefRedemption")
            strNoCol = "NoOfPrefShares"
            intTypeOfShareID = IIf(blnConvert, 10, 6)
            strSecurities = LoginAction(IIf(blnConvert, "PrefConvert", "PrefRedempt"))
            lblNo.Text = "No. of Preference Shares"
            lblExpense.Text = "Dividend Paid on " & strWord
        Else
            strShareTable = "LoanStock" : strShareCol = "LoanStockID" : strBalanceCol = "LoanStockBalance"
            intTypeOfShare = 11 : strRatioCol = "LSRatioID"
            strTable = IIf(blnConvert, "LoanStockTrans", "LoanStockRedemption")
            ' Loan stock conversions and redemptions keep their counts in differently named
            ' columns. Preference shares use NoOfPrefShares for both.
            strNoCol = IIf(blnConvert, "NoOfLSShares", "NoOfLoanStock")
            intTypeOfShareID = IIf(blnConvert, 12, 18)
            strSecurities = LoginAction(IIf(blnConvert, "LSConvert", "LSRedempt"))
            lblNo.Text = "No. of Loan Stock"
            lblExpense.Text = "Interest and Bond Discount Paid on " & strWord
        End If
        ' The year column is named differently in conversion and redemption tables, while
        ' strAmtCol is the running total on the share table.
        strYearCol = IIf(blnConvert, "PeriodYearId", "YearID")
        strAmtCol = IIf(blnConvert, "AmtConverted", "AmtRedemption")
        lblTrans.Text = strWord
        lblDate.Text = "Date of " & strWord
        ' The ratio and ordinary share fields only mean something for a conversion.
        lblRatio.Visible = blnConvert
        txtRatio.Visible = blnConvert
        lblNoOrdShare.Visible = blnConvert
        txtNoOS.Visible = blnConvert
        btnaddnew.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)

        ' Passing ID 0 picks no particular row, so the transactions listed are those of whatever
        ' row is current after binding.
        RefreshDataGrid(0)
    End Sub

    ''' <summary>
    ''' Lists the securities (a redemption screen only the redeemable ones) and the transactions of
    ''' the one with ID intID, or of the first.
    ''' </summary>
    Private Sub RefreshDataGrid(ByVal intID As Integer)
        Dim dtbl As DataTable

        If strType = "pref" Then
            ' Only preference shares of type 9 are listed, oldest issue first.
            dtbl = dtblMain("SELECT PrefShare.ID, SubCategoryID, Name, IssueDate, IssuePrice, NoOfShares, AmtConverted, AmtRedemption, " & _
                            "PrefShareBalance, ExpiryDate, Redeemable FROM PrefShare INNER JOIN SubCategory ON " & _
                            "PrefShare.SubCategoryID = SubCategory.ID WHERE TypeOfShareID = 9 ORDER BY IssueDate")
        Else
            dtbl = loanStockDataTable(lblTrans.Text)
        End If
        If Not blnConvert Then
            ' Select() returns an array of the rows, so removing rows from the table while looping
            ' over that array does not disturb the loop. The rows leave only the displayed table,
            ' not the database.
            For Each drow As DataRow In dtbl.Select()
                If drow("Redeemable") = False Then dtbl.Rows.Remove(drow)
            Next
        End If
        dgvShare.DataSource = dtbl

        ' Finds the security just saved or deleted and makes its row current. If no ID matches,
        ' the current row stays where binding left it.
        For Each dgvRow As DataGridViewRow In dgvShare.Rows
            If dgvRow.Cells("ID").Value = intID Then dgvShare.CurrentCell = dgvRow.Cells("Name")
        Next
        ' With no securities at all there is no current row, and the transaction grid is filled
        ' for ID 0.
        If dgvShare.CurrentRow Is Nothing Then
            refreshDatagridTrans(0)
        Else
            refreshDatagridTrans(dgvShare.CurrentRow.Cells("ID").Value)
        End If
    End Sub

    Private Sub refreshDatagridTrans(ByVal intID As Integer)
        If Not blnConvert Then
            ' Redemptions are read directly with three columns, ID, TransDate and the count, which
            ' dgvTrans_DataBindingComplete lays out by name.
            dgvTrans.DataSource = dtblMain("SELECT ID, TransDate, " & strNoCol & " FROM " & strTable & " WHERE " & strShareCol & " = ? ORDER BY TransDate", intID)
        ElseIf strType = "pref" Then
            dgvTrans.DataSource = preferenceConversionDataTable(intID)
        Else
            dgvTrans.DataSource = loanStockConversionDataTable(intID)
        End If
        ' Delete needs both the delete right and at least one listed transaction.
        btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True And dgvTrans.Rows.Count > 0)
    End Sub

    Private Sub dgvShare_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvShare.DataBindingComplete
        If strType = "pref" Then
            PreferenceDataGridDataBindingComplete(dgvShare, blnConvert)
        Else
            LoanStockDataGridDataBindingComplete(dgvShare)
        End If
    End Sub

    Private Sub dgvTrans_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvTrans.DataBindingComplete
        ' These column names must match the redemption query in refreshDatagridTrans. The count
        ' header repeats lblNo as set in Load.
        If Not blnConvert Then
            With dgvTrans
                .Columns("ID").Visible = False
                .Columns("TransDate").HeaderText = "Actual Date Of Redemption"
                .Columns("TransDate").Width = 131
                .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(strNoCol).HeaderText = lblNo.Text
                .Columns(strNoCol).Width = 131
                .Columns(strNoCol).DefaultCellStyle.Format = "N2"
                .Columns(strNoCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
        ElseIf strType = "pref" Then
            preferenceConversionDataGrid(dgvTrans, False)
        Else
            loanStockConversionDataGridDataBindingComplete(dgvTrans, False)
        End If
    End Sub

    Private Sub dgvShare_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvShare.CellClick
        ' A click on the header row reports RowIndex -1 and has no security behind it.
        If e.RowIndex = -1 Then Exit Sub
        refreshDatagridTrans(dgvShare.CurrentRow.Cells("ID").Value)
    End Sub

    Private Sub tcbConv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbConv.Click
        ' Clicking onto the detail tab starts a fresh add for the picked security.
        If tcbConv.SelectedIndex = 1 Then ClearObjects(EPSLibrary.FormMode.md_Insert, 0)
    End Sub

    Private Sub btnaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddnew.Click
        ' Same as moving to the detail tab: an empty form for the picked security.
        ClearObjects(EPSLibrary.FormMode.md_Insert, 0)
    End Sub

    Private Sub dgvTrans_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrans.CellDoubleClick
        ' The ID column must be present in every table bound to dgvTrans, since it identifies the
        ' transaction to edit.
        If e.RowIndex = -1 Then Exit Sub
        ClearObjects(EPSLibrary.FormMode.md_Update, dgvTrans.CurrentRow.Cells("ID").Value)
    End Sub

    ''' <summary>
    ''' Fills Data Entry for the picked security: empty to add (mode 0), or with the stored
    ''' transaction intID to edit (mode 1).
    ''' </summary>
    Private Sub ClearObjects(ByVal intNewMode As Integer, ByVal intID As Integer)
        ' With no security picked, the form returns to the list, leaving the mode and the fields
        ' as they were.
        If dgvShare.CurrentRow Is Nothing Then
            tcbConv.SelectTab("tcbBrowse")
            Exit Sub
        End If
        intMode = intNewMode
        ' Must be set before LoadExpense, which loads the payment rows stored under this TransId.
        ' On an add it is 0.
        intTransID = intID
        decOldNo = 0
        txtSub.Text = dgvShare.CurrentRow.Cells("Name").Value
        ' The balance is read from the database, not the grid, so it reflects the last save.
        txtBalance.Text = CDbl(ShareDetail()(strBalanceCol)).ToString("N2")
        txtNo.Text = ""
        txtNoOS.Text = ""
        dtpDate.Value = Date.Today
        Dim drow As DataRow = Nothing
        If intMode = EPSLibrary.FormMode.md_Update Then
            ' The stored date is put in place before LoadExpense, so the year, the ratio and the
            ' months follow the transaction's own date.
            drow = dtblMain("SELECT * FROM " & strTable & " WHERE ID = ?", intID).Rows(0)
            dtpDate.Value = drow("TransDate")
        End If
        LoadExpense()
        If intMode = EPSLibrary.FormMode.md_Update Then
            ' Filled after LoadExpense. Setting txtNo recomputes txtNoOS from the ratio, and the
            ' next line then restores the stored ordinary share count, so a count entered by hand
            ' survives reloading.
            decOldNo = drow(strNoCol)
            txtNo.Text = CDbl(decOldNo).ToString("N2")
            If blnConvert Then txtNoOS.Text = CDbl(drow("NoOfOrdShares")).ToString("N0")
        End If
        ' Element 0 of strSecurities allows a save, element 1 an edit.
        btnSave.Enabled = (strSecurities(intMode) = True)
        tcbConv.SelectTab("tcbDetail")
    End Sub

    ''' <summary>The picked security's row of PrefShare (prefShareTransSelectDetail) or LoanStock.</summary>
    Private Function ShareDetail() As DataRow
        ' Reads the database on each call. Rows(0) expects the picked ID to exist.
        If strType = "pref" Then
            Return prefShareTransSelectDetail(dgvShare.CurrentRow.Cells("ID").Value).Rows(0)
        Else
            Return loanStockSelectDetail(dgvShare.CurrentRow.Cells("ID").Value).Rows(0)
        End If
    End Function

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' Only reloads on the detail tab with a security picked. The payment grid is rebuilt from
        ' stored rows, so amounts typed and not yet saved are lost when the date changes.
        If dgvShare.CurrentRow IsNot Nothing And tcbConv.SelectedIndex = 1 Then LoadExpense()
    End Sub

    ''' <summary>
    ''' The financial year of the date, the ratio in force on it (getConvRatioForConversion, revised
    ''' where an ordinary share issue revised it) and one payment row for each month of that year up
    ''' to the date, with what this transaction paid in it.
    ''' </summary>
    Private Sub LoadExpense()
        Dim intShareID As Integer = dgvShare.CurrentRow.Cells("ID").Value
        Dim dtblYear As DataTable = dtblMain("SELECT ID FROM PeriodYear WHERE StartDate <= ? AND EndDate >= ?", dtpDate.Value.Date, dtpDate.Value.Date)

        intYearID = 0
        ' If no financial year contains the date, intYearID stays 0 and btnSaveValidation refuses
        ' the save.
        If dtblYear.Rows.Count > 0 Then intYearID = dtblYear.Rows(0)("ID")

        intRatioID = 0
        If blnConvert Then
            For Each drow As DataRow In getConvRatioForConversion(IIf(strType = "pref", "prefshare", "loanstock"), intShareID, formatDate(dtpDate.Value)).Rows
                ' Each ratio row whose dates span the transaction date overwrites the previous
                ' one, so the last match in the returned order wins. With none, intRatioID stays 0
                ' and the box is left blank.
                If dtpDate.Value.Date >= CDate(drow("ConvStartDate")) And dtpDate.Value.Date <= CDate(drow("ConvEndDate")) Then
                    intRatioID = drow("ID")
                    decConvFrom = drow("ConvertFrom")
                    decConvTo = drow("ConvertTo")
                End If
            Next
            txtRatio.Text = IIf(intRatioID = 0, "", decConvFrom & " : " & decConvTo)
            ' Recomputes the ordinary share count with the ratio just found.
            txtNo_TextChanged(Nothing, Nothing)
        End If

        ' One row per month of the year starting on or before the date, with zero amounts.
        ' PayDivID 0 marks a month with no stored payment.
        dtblExpense = dtblMain("SELECT Id AS MonthID, 0 AS PayDivID, QuarterId AS QuaterID, StartDate AS fromDate, EndDate AS toDate, " & _
                               "0 AS PayDiv, 0 AS PayDivDiscount FROM PeriodMonth WHERE YearID = ? AND StartDate <= ? ORDER BY StartDate", intYearID, dtpDate.Value.Date)
        For Each drow As DataRow In dtblMain("SELECT Id, MonthId, PayamentAmt, PayBondDiscount FROM DivPaymentDetails " & _
                                             "WHERE TransId = ? AND TypeOfShare = ? AND TypeOfTransaction = ?", intTransID, intTypeOfShare, IIf(blnConvert, 1, 0)).Rows
            ' A stored payment for a month after the date has no row here. Since the save deletes
            ' and rewrites all of them, moving the date earlier drops those payments.
            For Each drowMonth As DataRow In dtblExpense.Select("MonthID = " & drow("MonthId"))
                drowMonth("PayDivID") = drow("Id")
                drowMonth("PayDiv") = drow("PayamentAmt")
                drowMonth("PayDivDiscount") = drow("PayBondDiscount")
            Next
        Next
        ' Preference payments carry no bond discount, and the save writes 0 for it.
        If strType = "pref" Then dtblExpense.Columns.Remove("PayDivDiscount")
        ' The copy is taken before the grid is bound, so the validators see the amounts as loaded
        ' while the user edits dtblExpense.
        dtblStored = dtblExpense.Copy()
        dgvExpense.DataSource = dtblExpense
    End Sub

    Private Sub txtNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNo.TextChanged
        ' The ordinary shares at the ratio in force, whole shares only; they may be entered otherwise.
        If blnConvert And intRatioID <> 0 And IsNumeric(txtNo.Text) Then
            ' For example, 1,000 preference shares at a ratio of 3 : 2 give Int(1000 × 2 / 3) =
            ' Int(666.67) = 666 ordinary shares.
            txtNoOS.Text = Int(CDec(txtNo.Text) * decConvTo / decConvFrom).ToString("N0")
        End If
    End Sub

    Private Sub dgvExpense_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvExpense.DataBindingComplete
        If strType = "pref" Then
            prefShareExpensesDataGridDataBindingComplete(dgvExpense)
        Else
            loanStockExpensesDataGridDataBindingComplete(dgvExpense)
        End If
    End Sub

    Private Sub dgvExpense_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvExpense.CellValidating
        If strType = "pref" Then
            ' The validators receive the loaded amounts, the mode and the lower-cased transaction
            ' word.
            prefShareExpensesDataGridCellValidating(dgvExpense, dgvShare, dtblStored, intMode, LCase(lblTrans.Text), e)
        Else
            loanStockExpensesDataGridCellValidating(dgvExpense, dgvShare, dtblStored, intMode, LCase(lblTrans.Text), e)
        End If
    End Sub

    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String = ""
        Dim drowShare As DataRow = ShareDetail()
        ' The edited transaction's own number counts as available. For example, a balance of 400
        ' after a stored 100 allows up to 500 on edit.
        Dim decBalance As Decimal = drowShare(strBalanceCol) + decOldNo
        Dim strUnit As String = IIf(strType = "pref", "preference shares", "loan stock")

        ' A failed market price check ends validation before any of the checks below.
        If Not CheckFullMrkPrice(formatDate(dtpDate.Value)) Then Return False

        ' Only the first failing rule is reported. Dates before the lock year are refused for both
        ' add and edit while blnDataLock is set.
        If blnDataLock AndAlso dtpDate.Value.Date < CDate(strDataLockYear) Then
            strMsg = strClsErrorMsgDataLockTransaction(IIf(intMode = EPSLibrary.FormMode.md_Insert, "save", "edit"), LCase(lblDate.Text))
        ElseIf txtNo.Text = "" Then
            strMsg = strClsErrMsgComNoSecurities(strUnit)
        ElseIf CDec(txtNo.Text) = 0 Then
            strMsg = strClsErrMsgComSecuritiesZero(strUnit)
        ElseIf dtpDate.Value.Date < CDate(drowShare("IssueDate")) Or dtpDate.Value.Date > CDate(drowShare("ExpiryDate")) Then
            strMsg = strClsErrorMsgTransDate(LCase(lblTrans.Text))
        ElseIf CDec(txtNo.Text) > decBalance Then
            strMsg = strClsErrorMsgInssuficient(formatDate(dtpDate.Value), CDbl(decBalance).ToString("N2"))
        ElseIf intYearID = 0 Then
            strMsg = strClsErrorMsgSNoFYR
        ElseIf blnConvert And intRatioID = 0 Then
            strMsg = strClsErrorMsgNoConvRatio(formatDate(dtpDate.Value))
        ElseIf blnConvert And Not IsNumeric(txtNoOS.Text) Then
            strMsg = strClsErrMsgComNoSecurities("ordinary shares")
        End If

        If strMsg <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intShareID As Integer = dgvShare.CurrentRow.Cells("ID").Value
        Dim lstValues As New List(Of Object)
        Dim strSQL As String
        Dim decNo As Decimal

        ' A payment still being typed is checked by the grid's validator first.
        If Not dgvExpense.EndEdit() Then Exit Sub
        ' Confirmation is asked before validation runs.
        If MsgBox(IIf(blnConvert, clsYesNo.strClsYesNoConversion, clsYesNo.strClsYesNoRedemp), MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        If Not btnSaveValidation() Then Exit Sub

        decNo = CDec(txtNo.Text)
        ' OleDb parameters marked "?" are matched by position, so the values must stay in the same
        ' order as the column names built in strSQL.
        lstValues.AddRange(New Object() {dtpDate.Value.Date, decNo, intYearID})
        strSQL = "TransDate, " & strNoCol & ", " & strYearCol
        If blnConvert Then
            ' MethodOfComputation 0 (Auto) when the ordinary shares are those of the ratio.
            lstValues.AddRange(New Object() {CDec(txtNoOS.Text), decConvFrom, decConvTo, intRatioID, _
                                             IIf(CDec(txtNoOS.Text) = Int(decNo * decConvTo / decConvFrom), 0, 1)})
            ' The five conversion columns follow the five conversion values just added, in the
            ' same order.
            strSQL = strSQL & ", NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, " & strRatioCol & ", MethodOfComputation"
        End If
        If intMode = EPSLibrary.FormMode.md_Insert Then
            lstValues.AddRange(New Object() {intShareID, intTypeOfShareID})
            ' One "?" per value. A conversion has 3 + 5 + 2 = 10 and a redemption 3 + 2 = 5.
            strSQL = "INSERT INTO " & strTable & "(" & strSQL & ", " & strShareCol & ", TypeOfShareID) VALUES(" & String.Join(", ", Enumerable.Repeat("?", lstValues.Count)) & ")"
        Else
            lstValues.Add(intTransID)
            ' "TransDate, A, B" becomes "TransDate = ?, A = ?, B = ?", and intTransID, added last,
            ' fills the WHERE.
            strSQL = "UPDATE " & strTable & " SET " & strSQL.Replace(",", " = ?,") & " = ? WHERE ID = ?"
        End If

        Dim dbCon As New OleDbConnection(db_conn.ConnectDB())
        Dim dbCmd As New OleDbCommand(strSQL, dbCon)
        dbCon.Open()
        ' Every statement below runs on this one connection inside one transaction.
        ITransaction = dbCmd.Connection.BeginTransaction
        dbCmd.Transaction = ITransaction
        Try
            For Each objValue As Object In lstValues
                dbCmd.Parameters.AddWithValue("?", objValue)
            Next
            dbCmd.ExecuteNonQuery()
            dbCmd.Parameters.Clear()
            If intMode = EPSLibrary.FormMode.md_Insert Then
                ' Read on the same connection straight after the insert, so it yields the new
                ' transaction's ID, which the payment rows below are keyed on.
                dbCmd.CommandText = "SELECT @@IDENTITY"
                intTransID = dbCmd.ExecuteScalar()
            End If

            ' The security's balance and its converted or redeemed amount move by the difference.
            dbCmd.CommandText = "UPDATE " & strShareTable & " SET " & strBalanceCol & " = " & strBalanceCol & " - ?, " & strAmtCol & " = " & strAmtCol & " + ? WHERE ID = ?"
            ' On an add decOldNo is 0 and the whole number moves. Editing 150 down to 100 gives
            ' -50, which returns 50 to the balance.
            dbCmd.Parameters.AddWithValue("?", decNo - decOldNo)
            dbCmd.Parameters.AddWithValue("?", decNo - decOldNo)
            dbCmd.Parameters.AddWithValue("?", intShareID)
            dbCmd.ExecuteNonQuery()
            dbCmd.Parameters.Clear()

            ' The payments are written anew, one row a month.
            dbCmd.CommandText = "DELETE FROM DivPaymentDetails WHERE TransId = ? AND TypeOfShare = ? AND TypeOfTransaction = ?"
            dbCmd.Parameters.AddWithValue("?", intTransID)
            dbCmd.Parameters.AddWithValue("?", intTypeOfShare)
            dbCmd.Parameters.AddWithValue("?", IIf(blnConvert, 1, 0))
            ' Clears this transaction's stored payments before the month rows are written again.
            dbCmd.ExecuteNonQuery()
            dbCmd.CommandText = "INSERT INTO DivPaymentDetails(TransId, TypeOfShare, TypeOfTransaction, ShareId, YearId, QuarterId, MonthId, PayamentAmt, PayBondDiscount) " & _
                                "VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?)"
            For Each drow As DataRow In dtblExpense.Rows
                dbCmd.Parameters.Clear()
                ' Every listed month gets a row, including those with zero amounts.
                For Each objValue As Object In New Object() {intTransID, intTypeOfShare, IIf(blnConvert, 1, 0), intShareID, intYearID, drow("QuaterID"), drow("MonthID"), _
                                                             CDec(drow("PayDiv")), If(strType = "pref", 0D, CDec(drow("PayDivDiscount")))}
                    dbCmd.Parameters.AddWithValue("?", objValue)
                Next
                dbCmd.ExecuteNonQuery()
            Next

            ITransaction.Commit()
        Catch eb As OleDbException
            MsgBox(eb.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ' The rollback undoes every statement above, and the exception is raised again after
            ' the message.
            ITransaction.Rollback()
            Throw
        Finally
            dbCmd.Dispose()
            dbCon.Close()
        End Try

        tcbConv.SelectTab("tcbBrowse")
        ' Reselects the same security so its updated balance and transactions show.
        RefreshDataGrid(intShareID)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing is deleted when no transaction row is current.
        If dgvTrans.CurrentRow Is Nothing Then Exit Sub
        If MsgBox(IIf(blnConvert, clsYesNo.strClsYesNoConvDelete, clsYesNo.strClsYesNoDeleteRedempt), _
                  MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub

        Dim intShareID As Integer = dgvShare.CurrentRow.Cells("ID").Value
        Dim intID As Integer = dgvTrans.CurrentRow.Cells("ID").Value
        ' The stored row is read before deleting, because its date decides the lock check and its
        ' count returns to the balance.
        Dim drow As DataRow = dtblMain("SELECT TransDate, " & strNoCol & " FROM " & strTable & " WHERE ID = ?", intID).Rows(0)

        If blnDataLock AndAlso CDate(drow("TransDate")) < CDate(strDataLockYear) Then
            MsgBox(strClsErrorMsgDataLockTransaction("delete", LCase(lblDate.Text)), MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        Dim dbCon As New OleDbConnection(db_conn.ConnectDB())
        Dim dbCmd As New OleDbCommand("DELETE FROM " & strTable & " WHERE ID = ?", dbCon)
        dbCon.Open()
        ' The transaction, its payments and its share on the balance go together or not at all.
        ITransaction = dbCmd.Connection.BeginTransaction
        dbCmd.Transaction = ITransaction
        Try
            dbCmd.Parameters.AddWithValue("?", intID)
            dbCmd.ExecuteNonQuery()
            dbCmd.Parameters.Clear()

            dbCmd.CommandText = "DELETE FROM DivPaymentDetails WHERE TransId = ? AND TypeOfShare = ? AND TypeOfTransaction = ?"
            dbCmd.Parameters.AddWithValue("?", intID)
            dbCmd.Parameters.AddWithValue("?", intTypeOfShare)
            dbCmd.Parameters.AddWithValue("?", IIf(blnConvert, 1, 0))
            dbCmd.ExecuteNonQuery()
            dbCmd.Parameters.Clear()

            ' The reverse of the save: the whole stored number goes back on the balance and comes
            ' off the converted or redeemed amount. For example, deleting a 150 adds 150 to the
            ' balance.
            dbCmd.CommandText = "UPDATE " & strShareTable & " SET " & strBalanceCol & " = " & strBalanceCol & " + ?, " & strAmtCol & " = " & strAmtCol & " - ? WHERE ID = ?"
            dbCmd.Parameters.AddWithValue("?", CDec(drow(strNoCol)))
            dbCmd.Parameters.AddWithValue("?", CDec(drow(strNoCol)))
            dbCmd.Parameters.AddWithValue("?", intShareID)
            dbCmd.ExecuteNonQuery()

            ITransaction.Commit()
        Catch OleException As OleDbException
            MsgBox(OleException.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            dbCmd.Dispose()
            dbCon.Close()
        End Try

        RefreshDataGrid(intShareID)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written. The detail fields are refilled by the next ClearObjects.
        tcbConv.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        closeForm(Me)
    End Sub

End Class
