Imports System.Data.OleDb

''' <summary>
''' Net Profit and Loss Data Entry: the net profit or loss of each month of a financial year, or of
''' each quarter when Systems.SourceRef (sysArL(1)) is 1, in OperationProfitOrLoss. Monthly rows keep
''' QuarterId = 0 and quarterly rows MonthId = 0, as RptParam's checks and clsPnL.loadPnL read them.
''' </summary>
Public Class ProfitSetupFrm

    ''' <summary>
    ''' Assigned only in btnSave_Click, where it groups the delete and the inserts of one save;
    ''' btnDelete_Click runs its single statement without it.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    ' (0) Save, (1) Update, (2) Delete.
    Dim strSecurities() As String = LoginAction("ProLossDataEntry")
    ''' <summary>
    ''' Assigned only in the Load handler, so the choice between monthly (0) and quarterly (any
    ''' other value) is fixed for as long as the form is open.
    ''' </summary>
    Dim intPnLType As Int16

    Private Sub ProfitSetupFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetSystemSettings()
        intPnLType = sysArL(1)
        With cboYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
            ' Setting DataSource can raise SelectedIndexChanged and so run FillPeriods, which
            ' reads intPnLType; that is why intPnLType is set before this line.
            .DataSource = clsReportLibrary.BindCbYear()
        End With
        Call RefreshDG()
        Call clearObject()
    End Sub

    ''' <summary>
    ''' The years that hold profit or loss data, after the data lock.
    ''' </summary>
    Private Sub RefreshDG()
        ' With the data lock on, only years whose ID is above the locked year are listed; for
        ' example, with intDataLockYearID = 5, years 1 to 5 are hidden. With the lock off, the
        ' bound 0 lets every year through.
        dgvProfit.DataSource = dtblMain("SELECT ID, FiscalYear, StartDate, EndDate FROM PeriodYear " & _
                                        "WHERE ID IN (SELECT YearId FROM OperationProfitOrLoss) AND ID > ? ORDER BY StartDate", _
                                        IIf(blnDataLock, intDataLockYearID, 0))
        NotAllowDGvSort(dgvProfit)
        dgvProfit.Columns("ID").Visible = False
        btnAdd.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        ' Delete needs both delete access and at least one listed year.
        btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True And dgvProfit.Rows.Count > 0)
    End Sub

    Private Sub clearObject()
        ' Tag is 0 here for a new entry and 1 in dgvProfit_CellDoubleClick for an existing year.
        Me.Tag = 0
        cboYear.Enabled = True
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        Call FillPeriods()
    End Sub

    ''' <summary>
    ''' One row per month (or quarter) of the chosen year, with what is already saved for it.
    ''' </summary>
    Private Sub FillPeriods()
        Dim dtblPeriod, dtblSaved As DataTable
        Dim drowSaved() As DataRow
        ' The grid is cleared before the index check, so with no year chosen the grid is left
        ' empty.
        dgvPeriod.Rows.Clear()
        If cboYear.SelectedIndex < 0 Then Exit Sub
        If intPnLType = 0 Then
            dtblPeriod = clsReportLibrary.BindCbMonth(cboYear)
        Else
            dtblPeriod = clsReportLibrary.BindCbQuarter(cboYear)
        End If
        dtblSaved = dtblMain("SELECT MonthId, QuarterId, ProfitCon, ProfitDcon, Total FROM OperationProfitOrLoss WHERE YearId = ?", cboYear.SelectedValue)
        For Each drowPeriod As DataRow In dtblPeriod.Rows
            If intPnLType = 0 Then
                ' For a monthly setup and period ID 3, the filter is "QuarterId = 0 AND MonthId =
                ' 3". Only the first match is shown, and the added values must follow the grid's
                ' column order.
                drowSaved = dtblSaved.Select("QuarterId = 0 AND MonthId = " & drowPeriod("ID"))
            Else
                drowSaved = dtblSaved.Select("MonthId = 0 AND QuarterId = " & drowPeriod("ID"))
            End If
            If drowSaved.Length > 0 Then
                dgvPeriod.Rows.Add(drowPeriod("ID"), drowPeriod("Description"), drowSaved(0)("ProfitCon"), drowSaved(0)("ProfitDcon"), drowSaved(0)("Total"))
            Else
                ' Empty strings mark an unsaved period; btnSave_Click skips rows whose two amount
                ' cells are blank.
                dgvPeriod.Rows.Add(drowPeriod("ID"), drowPeriod("Description"), "", "", "")
            End If
        Next
    End Sub

    Private Sub cboYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        Call FillPeriods()
    End Sub

    Private Sub dgvPeriod_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPeriod.CellEndEdit
        With dgvPeriod.Rows(e.RowIndex)
            ' Total is refreshed only when both amounts are numeric, so 1200 and -300 give 900.
            ' The Save button does its own sum and does not read this cell.
            If IsNumeric(.Cells("colProfitCon").Value) And IsNumeric(.Cells("colProfitDcon").Value) Then
                .Cells("colTotal").Value = CDec(.Cells("colProfitCon").Value) + CDec(.Cells("colProfitDcon").Value)
            End If
        End With
    End Sub

    Private Sub dgvProfit_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProfit.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Me.Tag = 1
        ' Setting SelectedValue may already refill the grid through SelectedIndexChanged; the
        ' explicit FillPeriods below still runs when the selected index does not change.
        cboYear.SelectedValue = dgvProfit.Rows(e.RowIndex).Cells("ID").Value
        cboYear.Enabled = False
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        Call FillPeriods()
        tbcProfit.SelectTab("Detail")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call clearObject()
        tbcProfit.SelectTab("Detail")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcProfit.SelectTab("Browse")
    End Sub

    Private Sub tbcProfit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcProfit.SelectedIndexChanged
        If tbcProfit.SelectedIndex = 0 Then Call RefreshDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    Private Function btnValidation() As Boolean
        If cboYear.SelectedIndex < 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgRFiscalYear, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If Not checkDataLock(cboYear.SelectedValue, "save") Then Return False
        For Each dgvRow As DataGridViewRow In dgvPeriod.Rows
            For Each strCol As String In New String() {"colProfitCon", "colProfitDcon"}
                ' Appending "" turns Nothing or DBNull into a string, so blank cells pass this
                ' check. Only a non-blank, non-numeric value stops the save, and the cursor is
                ' moved to that cell.
                If Trim(dgvRow.Cells(strCol).Value & "") <> "" And Not IsNumeric(dgvRow.Cells(strCol).Value) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgDataGrid(""), MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    dgvPeriod.CurrentCell = dgvRow.Cells(strCol)
                    Return False
                End If
            Next
        Next
        Return True
    End Function

    Private Function cellAmount(ByVal dgvCell As DataGridViewCell) As Decimal
        ' A blank amount counts as 0, so Con 500 with Dcon blank saves as 500, 0 and a total of
        ' 500.
        If Trim(dgvCell.Value & "") = "" Then Return 0
        Return CDec(dgvCell.Value)
    End Function

    ''' <summary>
    ''' Replaces the year's rows of this kind by the filled rows of the grid, in one transaction. A
    ''' period left blank gets no row, so the reports still ask for it.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim decCon, decDcon As Decimal
        If MsgBox(clsYesNo.strClsYesNoProNLoss, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) <> vbYes Then Exit Sub
        If btnValidation() = False Then Exit Sub

        Dim intYearID As Integer = cboYear.SelectedValue
        Dim cnProfit As New OleDbConnection(db_conn.ConnectDB())
        Dim cmProfit As New OleDbCommand("", cnProfit)
        cnProfit.Open()
        ' The delete and every insert share one transaction, so a failed insert rolls back the
        ' delete as well and the year keeps its old rows.
        ITransaction = cnProfit.BeginTransaction()
        cmProfit.Transaction = ITransaction
        Try
            If intPnLType = 0 Then
                ' Only rows of the current kind are removed; the year's rows of the other kind
                ' stay in the table.
                cmProfit.CommandText = "DELETE FROM OperationProfitOrLoss WHERE YearId = ? AND QuarterId = 0"
            Else
                cmProfit.CommandText = "DELETE FROM OperationProfitOrLoss WHERE YearId = ? AND MonthId = 0"
            End If
            cmProfit.Parameters.AddWithValue("?", intYearID)
            cmProfit.ExecuteNonQuery()

            cmProfit.CommandText = "INSERT INTO OperationProfitOrLoss(YearId, QuarterId, MonthId, ProfitCon, ProfitDcon, Total) VALUES(?, ?, ?, ?, ?, ?)"
            For Each dgvRow As DataGridViewRow In dgvPeriod.Rows
                ' A period is saved when either amount is filled in.
                If Trim(dgvRow.Cells("colProfitCon").Value & "") <> "" Or Trim(dgvRow.Cells("colProfitDcon").Value & "") <> "" Then
                    decCon = cellAmount(dgvRow.Cells("colProfitCon"))
                    decDcon = cellAmount(dgvRow.Cells("colProfitDcon"))
                    ' Clearing the parameters also removes the year parameter left over from the
                    ' delete. OleDb binds "?" by position, so the order of the values below must
                    ' follow the column list.
                    cmProfit.Parameters.Clear()
                    cmProfit.Parameters.AddWithValue("?", intYearID)
                    ' Monthly period 4 is stored as QuarterId 0 and MonthId 4; quarterly period 2
                    ' is stored as QuarterId 2 and MonthId 0.
                    cmProfit.Parameters.AddWithValue("?", IIf(intPnLType = 0, 0, dgvRow.Cells("colPeriodID").Value))
                    cmProfit.Parameters.AddWithValue("?", IIf(intPnLType = 0, dgvRow.Cells("colPeriodID").Value, 0))
                    cmProfit.Parameters.AddWithValue("?", decCon)
                    cmProfit.Parameters.AddWithValue("?", decDcon)
                    ' Total is computed from the two saved amounts, not taken from the grid's
                    ' colTotal cell.
                    cmProfit.Parameters.AddWithValue("?", decCon + decDcon)
                    cmProfit.ExecuteNonQuery()
                End If
            Next
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            ' After the rollback the exception is thrown again, so the lines after the Try block
            ' run only when the commit succeeds.
            Throw
        Finally
            cmProfit.Dispose()
            cnProfit.Close()
        End Try
        tbcProfit.SelectTab("Browse")
        Call RefreshDG()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvProfit.CurrentRow Is Nothing Then Exit Sub
        If MsgBox(clsYesNo.strClsYesNoPNLDelete, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        Dim intYearID As Integer = dgvProfit.CurrentRow.Cells("ID").Value
        If Not checkDataLock(intYearID, "delete") Then Exit Sub

        Dim cnProfit As New OleDbConnection(db_conn.ConnectDB())
        ' The filter has no kind condition, so this removes both the monthly and the quarterly
        ' rows of the year.
        Dim cmProfit As New OleDbCommand("DELETE FROM OperationProfitOrLoss WHERE YearId = ?", cnProfit)
        cmProfit.Parameters.AddWithValue("?", intYearID)
        cnProfit.Open()
        Try
            cmProfit.ExecuteNonQuery()
        Finally
            cmProfit.Dispose()
            cnProfit.Close()
        End Try
        ' Refreshing removes the deleted year from the list and disables Delete when no year is
        ' left.
        Call RefreshDG()
    End Sub

End Class
