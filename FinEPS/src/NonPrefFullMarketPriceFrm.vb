Imports System.Data.OleDb

''' <summary>
''' Issue of Non Convertible Preference Share: PrefShare rows with TypeOfShareID 17 under the
''' subcategories of main category 6. It is the convertible screen (PrefFullMarketPriceFrm)
''' without the conversion periods: a non-convertible share has no ratios and revises no
''' ordinary shares.
''' </summary>
Partial Public Class NonPrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edit is set only by a grid double-click. A save, the detail tab, btnAddNew and the
    ''' constructor default all return it to Add. btnSave_Click and btnSaveValidation branch on it.
    ''' </summary>
    Private intMode As Integer = EPSLibrary.FormMode.Add '0 for add mode 1 for update mode
    Private ITransaction As IDbTransaction
    ''' <summary>
    ''' Stays 0 in Add mode. In Edit mode it is the WHERE parameter of the update and the key for
    ''' the redemption and dividend checks.
    ''' </summary>
    Dim intID As Integer = 0            'the issue being edited
    ''' <summary>
    ''' ClearObjects sets it to 0 and a double-click sets it from the stored row.
    ''' txtDividend_TextChanged passes it to clsCommon with the text box.
    ''' </summary>
    Dim decDividend As Decimal          'the dividend rate as loaded
    Dim db_conn As New constr
    ''' <summary>
    ''' Indexed by EPSLibrary.FormAccess values and compared with True to enable the save, update
    ''' and delete buttons.
    ''' </summary>
    Dim strSecurities() As String = EPSLibrary.LoginAction("NonPrefShare")
    Dim clsCommon As New clsIssuePrefLoanStock

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loads the subcategories, resets the entry fields, then fills both grids, so the redemption
    ''' grid starts on the first issue.
    ''' </summary>
    Private Sub NonPrefFullMarketPriceFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Subcategory()
        ClearObjects()
        refreshDataGridview()
    End Sub

    Public Sub Subcategory()
        ' Only subcategories still flagged NewCategory=1 are offered. Saving a new issue clears
        ' the flag, and deleting the issue sets it back, so each subcategory appears here while it
        ' has no issue.
        clsLibrary.cboMain(cboSub, "SELECT ID, Name FROM SubCategory WHERE NewCategory=1 and MainCategoryID=6", "Name", "ID")
    End Sub

    Private Sub refreshDataGridview()
        Dim strSql As String = "SELECT PrefShare.ID, SubCategoryID, Name, IssueDate, IssuePrice, NoOfShares, AmtConverted, AmtRedemption, " & _
                               "PrefShareBalance, ExpiryDate, Redeemable FROM PrefShare INNER JOIN SubCategory ON " & _
                               "PrefShare.SubCategoryID = SubCategory.ID WHERE TypeOfShareID = 17 "
        Dim dtblShare As DataTable
        ' Under a data lock, only shares expiring on or after the lock year are listed.
        If EPSLibrary.blnDataLock Then
            ' The single ? is bound to the lock year converted to a date, so only shares with
            ' ExpiryDate on or after it are returned.
            dtblShare = clsLibrary.dtblMain(strSql & "AND ExpiryDate >= ? ORDER BY IssueDate", CDate(EPSLibrary.strDataLockYear))
        Else
            dtblShare = clsLibrary.dtblMain(strSql & "ORDER BY IssueDate")
        End If

        ' Shown as text: the amounts formatted, "N/A" for the redemption of a non-redeemable share
        ' and for the 31 Dec 2999 expiry that stands for none.
        Dim dtblPref As New DataTable("dtblPreference")
        For Each strColumn As String In New String() {"ID", "SubCategoryID", "Name", "IssueDate", "IssuePrice", "NoOfShares", "AmtConverted", "AmtRedemption", "PrefShareBalance", "ExpiryDate", "Redeemable"}
            ' Names ending in "ID" (ID, SubCategoryID) become Integer columns, Redeemable becomes
            ' Boolean, and every other column is String, so the amounts are held as preformatted
            ' text.
            dtblPref.Columns.Add(strColumn, If(strColumn.EndsWith("ID"), GetType(Integer), If(strColumn = "Redeemable", GetType(Boolean), GetType(String))))
        Next
        ' A DBNull amount counts as 0, so a null AmtConverted is shown as "0" and never stops the
        ' row.
        Dim Amount As Func(Of Object, Double) = Function(objValue) If(IsDBNull(objValue), 0, CDbl(objValue))
        For Each drow As DataRow In dtblShare.Rows
            ' Numbers are formatted in the current culture, e.g. NoOfShares 12000 shows as
            ' "12,000" with "N0" and IssuePrice 1.5 as "1.50" with "N2" under an English culture.
            dtblPref.Rows.Add(drow("ID"), drow("SubCategoryID"), drow("Name"), Format(CDate(drow("IssueDate")), EPSLibrary.strDateFormat), _
                              Amount(drow("IssuePrice")).ToString("N2"), Amount(drow("NoOfShares")).ToString("N0"), Amount(drow("AmtConverted")).ToString("N0"), _
                              If(CBool(drow("Redeemable")), Amount(drow("AmtRedemption")).ToString("N0"), "N/A"), Amount(drow("PrefShareBalance")).ToString("N0"), _
                              If(CDate(drow("ExpiryDate")) = CDate("31 Dec 2999"), "N/A", Format(CDate(drow("ExpiryDate")), EPSLibrary.strDateFormat)), CBool(drow("Redeemable")))
        Next
        dgvPreference.DataSource = dtblPref

        ' The redemption grid follows the first listed issue. With no issues, delete is disabled
        ' and 0 becomes the PresShareID filter.
        If dtblPref.Rows.Count > 0 Then
            btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True)
            refreshdatagridRedemption(dtblPref.Rows(0)("ID"))
        Else
            btnDelete.Enabled = False
            refreshdatagridRedemption(0)
        End If
    End Sub

    Private Sub refreshdatagridRedemption(ByVal intPrefID As Integer)
        dgvPrefRed.DataSource = clsLibrary.dtblMain("SELECT TransDate, NoOfPrefShares FROM PrefRedemption WHERE PresShareID = ? ORDER BY TransDate", intPrefID)
    End Sub

    Private Sub dgvPreference_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPreference.CellClick
        ' A click on the column header row gives RowIndex -1 and is ignored.
        If e.RowIndex = -1 Then Exit Sub
        refreshdatagridRedemption(dgvPreference.CurrentRow.Cells("ID").Value)
    End Sub

    Private Sub dgvPreference_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPreference.DataBindingComplete
        clsLibrary.PreferenceDataGridDataBindingComplete(dgvPreference, False)
    End Sub

    Private Sub dgvPrefRed_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPrefRed.DataBindingComplete
        With dgvPrefRed
            .Columns("TransDate").HeaderText = "Actual Date of Redemption"
            .Columns("TransDate").Width = 142
            .Columns("TransDate").DefaultCellStyle.Format = EPSLibrary.strDateFormat
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfPrefShares").HeaderText = "No. of Pref Shares"
            .Columns("NoOfPrefShares").Width = 140
            .Columns("NoOfPrefShares").DefaultCellStyle.Format = "N0"
            .Columns("NoOfPrefShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub dgvPreference_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPreference.CellDoubleClick
        ' Header double-clicks are ignored. Otherwise the selected issue is loaded into the detail
        ' page in Edit mode.
        If e.RowIndex = -1 Then Exit Sub

        ClearObjects()
        btnAdd.Visible = False
        intMode = EPSLibrary.FormMode.Edit
        intID = dgvPreference.CurrentRow.Cells("ID").Value

        ' Rows(0) is read without a count check, so the query must find the ID taken from the
        ' grid.
        Dim dtbl As DataTable = clsLibrary.dtblMain("SELECT IssueDate, NoOfShares, IssuePrice, ExpiryDate, Redeemable, Remarks, Dividend, Name, SubCategory.ID FROM SubCategory INNER JOIN PrefShare ON SubCategory.ID = PrefShare.SubCategoryID WHERE PrefShare.ID = ?", intID)
        ' The list holds the issue's own subcategory only.
        cboSub.DataSource = dtbl
        With dtbl.Rows(0)
            ' Whether the issue is redeemable cannot be changed once it exists.
            cboRed.SelectedItem = If(CBool(.Item("Redeemable")), "Yes", "No")
            cboRed.Enabled = False
            ' dtpDate and dtpExpiry are set after cboRed because changing cboRed's selection runs
            ' cboRed_SelectedIndexChanged, which overwrites the expiry with today or 31 Dec 2999.
            dtpDate.Value = .Item("IssueDate")
            dtpExpiry.Value = .Item("ExpiryDate")
            txtNoIssue.Text = CDbl(.Item("NoOfShares")).ToString("N0")
            txtPrice.Text = CDbl(.Item("IssuePrice")).ToString("N2")
            ' decDividend is set before txtDividend.Text, so the TextChanged handler, which
            ' receives decDividend, already sees the loaded rate.
            decDividend = .Item("Dividend")
            txtDividend.Text = decDividend
            txtRemarks.Text = .Item("Remarks").ToString
        End With

        ' The issue date stays once a redemption or dividend follows it.
        Dim dteLast As Date = CDate(clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", intID))
        If CDate(EPSLibrary.getLatestDivDate("Dividend", intID)) > dteLast Then dteLast = CDate(EPSLibrary.getLatestDivDate("Dividend", intID))
        dtpDate.Enabled = dtpDate.Value > dteLast

        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        ' Nothing is left of an issue all redeemed.
        If CDbl(dgvPreference.CurrentRow.Cells("PrefShareBalance").Value) = 0 Then
            gbo_Data.Enabled = False
            btnSave.Enabled = False
        End If
        tcbPreference.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Checks run in order and only the first failing one sets strMsg, which is shown once. If
    ''' EPSLibrary.CheckFullMrkPrice fails, the function returns False before any other check.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String = ""
        If Not EPSLibrary.CheckFullMrkPrice(dtpDate.Text, False, "") Then Return False
        ' Under a data lock, an issue date before the lock year is refused. The message says
        ' "save" in Add mode and "edit" otherwise.
        If EPSLibrary.blnDataLock AndAlso CDate(dtpDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
            strMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction(If(intMode = EPSLibrary.FormMode.Add, "save", "edit"), "issue date")
        ElseIf txtNoIssue.Text = "" Then
            strMsg = clsErrorMsg.strClsErrMsgComNoSecurities("shares")
        ElseIf CDbl(txtNoIssue.Text) = 0 Then
            strMsg = clsErrorMsg.strClsErrMsgComSecuritiesZero("shares")
        ElseIf txtPrice.Text = "" Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdSharePrice
        ElseIf CDec(txtPrice.Text) = 0 Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdSPriceZero
        ElseIf txtDividend.Text = "" Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdDividendRate
        ElseIf cboSub.Text = "" Then
            strMsg = clsErrorMsg.strClsErrMsgComSubCat
        ElseIf cboRed.SelectedIndex = 0 Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdPrefRedeem
        ElseIf CDate(dtpExpiry.Text) <= CDate(dtpDate.Text) Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdRedempMoreThanDI
        ElseIf intMode = EPSLibrary.FormMode.Edit Then
            ' An edited issue still covers its redemptions and dividends.
            Dim strRedeem As String = clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", intID)
            Dim strDividend As String = EPSLibrary.getLatestDivDate("Dividend", intID)
            Dim drowSaved As DataRow = EPSLibrary.preferenceSelectDetail(intID, 17).Rows(0)
            ' The number issued may change only while the stored balance equals it. With 10,000
            ' issued and a balance of 9,000, entering 12,000 is refused, but leaving 10,000
            ' passes.
            If drowSaved("PrefShareBalance") <> drowSaved("NoOfShares") AndAlso CDbl(txtNoIssue.Text) <> drowSaved("NoOfShares") Then
                strMsg = clsErrorMsg.strClsErrorMsgEditNoSecurities("redeem")
            ElseIf CDate(strRedeem) >= CDate(strDividend) AndAlso CDate(strRedeem) > CDate(dtpExpiry.Text) Then
                strMsg = clsErrorMsg.strClsErrorMsgEditExpiryDate(clsLibrary.formatDate(strRedeem), "Redemption")
            ElseIf CDate(strDividend) > CDate(dtpExpiry.Text) Then
                strMsg = clsErrorMsg.strClsErrorMsgEditExpiryDate(clsLibrary.formatDate(strDividend), "Dividend")
            End If
        End If
        If strMsg <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only a Yes answer continues, and the question asked depends on intMode.
        If MsgBox(If(intMode = EPSLibrary.FormMode.Add, clsYesNo.strClsYesNoShareIssue, clsYesNo.strClsYesNoChanges), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        If Not btnSaveValidation() Then Exit Sub

        Dim objConn As New OleDbConnection(db_conn.ConnectDB)
        Dim objCmd As New OleDbCommand("", objConn)
        ' OleDb binds ? by position, so objValues must follow the placeholder order: the five
        ' shared values, the balance, Redeemable, Remarks and Dividend, then the ID in Edit mode
        ' only.
        Dim objValues As New List(Of Object) From {CDate(dtpDate.Text), CDbl(txtNoIssue.Text), CDec(txtPrice.Text), CDate(dtpExpiry.Text), cboSub.SelectedValue}
        If intMode = EPSLibrary.FormMode.Add Then
            ' The balance starts at the number issued.
            objCmd.CommandText = "INSERT INTO PrefShare(IssueDate, NoOfShares, IssuePrice, ExpiryDate, SubCategoryID, TypeOfShareID, PrefShareBalance, Redeemable, Remarks, Dividend) " & _
                                 "VALUES(?, ?, ?, ?, ?, 17, ?, ?, ?, ?)"
            ' The number issued is added again as the sixth value, here the PrefShareBalance
            ' placeholder.
            objValues.Add(CDbl(txtNoIssue.Text))
        Else
            ' The balance follows the number issued only while none are redeemed.
            objCmd.CommandText = "UPDATE PrefShare SET IssueDate = ?, NoOfShares = ?, IssuePrice = ?, ExpiryDate = ?, SubCategoryID = ?, " & _
                                 "PrefShareBalance = IIf(PrefShareBalance = NoOfShares, ?, PrefShareBalance), Redeemable = ?, Remarks = ?, Dividend = ? WHERE ID = ?"
            ' This value fills the ? inside the IIf, which keeps it sixth in the list, the same
            ' position as the insert's balance.
            objValues.Add(CDbl(txtNoIssue.Text))
        End If
        ' Redeemable is passed as a Boolean, True only when "Yes" is selected.
        objValues.AddRange(New Object() {(cboRed.SelectedItem = "Yes"), txtRemarks.Text, CDec(txtDividend.Text)})
        If intMode = EPSLibrary.FormMode.Edit Then objValues.Add(intID)
        For Each objValue As Object In objValues
            objCmd.Parameters.AddWithValue("?", objValue)
        Next

        ' If the statements fail, the error is shown, the transaction rolls back and the exception
        ' is rethrown, so the reset after End Try runs only after a commit.
        objConn.Open()
        ITransaction = objConn.BeginTransaction
        objCmd.Transaction = ITransaction
        Try
            objCmd.ExecuteNonQuery()
            If intMode = EPSLibrary.FormMode.Add Then
                ' A subcategory holds one issue; subCategoryFrm keeps it from then on.
                objCmd.Parameters.Clear()
                objCmd.CommandText = "UPDATE SubCategory SET NewCategory = 0 WHERE ID = ?"
                objCmd.Parameters.AddWithValue("?", cboSub.SelectedValue)
                objCmd.ExecuteNonQuery()
            End If
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            objCmd.Dispose()
            objConn.Close()
        End Try

        tcbPreference.SelectTab("tcbBrowse")
        ' Back in Add mode, Subcategory() reloads the list, and a subcategory that just got an
        ' issue is left out because its flag is now 0.
        intMode = EPSLibrary.FormMode.Add
        Subcategory()
        ClearObjects()
        refreshDataGridview()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The second button, No, is the default, so Enter does not delete.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub

        Dim intPrefID As Integer = dgvPreference.CurrentRow.Cells("ID").Value
        ' The checks run in this order: the data lock on the issue date, then a balance that
        ' differs from the number issued, then any dividend records. Each one stops the delete.
        If EPSLibrary.blnDataLock AndAlso CDate(dgvPreference.CurrentRow.Cells("IssueDate").Value) < CDate(EPSLibrary.strDataLockYear) Then
            MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        ' An issue partly redeemed, or with dividends, stays.
        With EPSLibrary.preferenceSelectDetail(intPrefID, 17).Rows(0)
            If .Item("PrefShareBalance") <> .Item("NoOfShares") Then
                MsgBox(clsErrorMsg.strClsErrorMsgDelSecurities("Redeem"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
        End With
        If EPSLibrary.countDiv("prefShare", intPrefID) > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgShareDDivRecord, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        Dim objConn As New OleDbConnection(db_conn.ConnectDB)
        ' The subcategory flag is set back to 1 in the same transaction as the delete, so the
        ' subcategory is offered again for a new issue only if the delete commits.
        Dim objCmd As New OleDbCommand("UPDATE SubCategory SET NewCategory = 1 WHERE MainCategoryID = 6 AND ID = ?", objConn)
        objCmd.Parameters.AddWithValue("?", dgvPreference.CurrentRow.Cells("SubCategoryID").Value)
        objConn.Open()
        ITransaction = objConn.BeginTransaction
        objCmd.Transaction = ITransaction
        Try
            objCmd.ExecuteNonQuery()
            objCmd.Parameters.Clear()
            objCmd.CommandText = "DELETE FROM PrefShare WHERE ID = ?"
            objCmd.Parameters.AddWithValue("?", intPrefID)
            objCmd.ExecuteNonQuery()
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            objConn.Close()
            objCmd.Dispose()
        End Try
        ' The subcategory list is reloaded so the freed subcategory shows again.
        Subcategory()
        refreshDataGridview()
    End Sub

    ''' <summary>
    ''' Resets the form to a blank new issue and re-enables the controls that the edit path
    ''' disables. Save is enabled only with SaveAccess.
    ''' </summary>
    Private Sub ClearObjects()
        intID = 0
        decDividend = 0
        txtRemarks.Text = ""
        txtPrice.Text = ""
        txtNoIssue.Text = ""
        ' decDividend is already 0 when this assignment fires txtDividend_TextChanged.
        txtDividend.Text = 0
        cboSub.Text = ""
        dtpDate.Value = Now.Date
        dtpExpiry.Value = Now.Date
        ' When the index changes, cboRed_SelectedIndexChanged runs and sets the expiry to today
        ' and enables it again.
        cboRed.SelectedIndex = 0
        gbo_Data.Enabled = True
        cboSub.Enabled = True
        dtpDate.Enabled = True
        cboRed.Enabled = True
        dtpExpiry.Enabled = True
        btnAdd.Visible = True
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
    End Sub

    Private Sub cboRed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRed.SelectedIndexChanged
        ' A share that is not redeemable has no expiry: 31 Dec 2999 stands for none.
        If cboRed.SelectedIndex = 2 Then
            dtpExpiry.Value = CDate("31 Dec 2999")
            dtpExpiry.Enabled = False
        Else
            dtpExpiry.Value = Date.Today
            dtpExpiry.Enabled = True
        End If
    End Sub

    Private Sub txtDividend_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDividend.TextChanged
        ' Passes the text box and the loaded rate to clsCommon, which handles the change.
        clsCommon.preftxtDividend_TextChanged(txtDividend, decDividend)
    End Sub

    Private Sub tcbPreference_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbPreference.Click
        ' Opening the detail page starts a new issue.
        If tcbPreference.SelectedIndex = 1 Then
            intMode = EPSLibrary.FormMode.Add
            Subcategory()
            ClearObjects()
        End If
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        intMode = EPSLibrary.FormMode.Add
        Subcategory()
        ClearObjects()
        tcbPreference.SelectTab("tcbDetail")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only the tab changes. The detail fields and intMode stay as they are until the next
        ' reset.
        tcbPreference.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Passes main category 6, the same category that Subcategory() filters on.
        clsLibrary.ShowSubMain(Me, 6)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class
