Imports System.Data.OleDb

''' <summary>
''' EPS Adjustments on Earnings: journal adjustments of a month (or of a quarter when
''' Systems.SourceRef, sysArL(1), is 1), in AdjOnEarning. A monthly row leaves QuarterId empty and a
''' quarterly row MonthId, as clsPnL.loadAdjustment and the other listing report read them.
''' </summary>
Public Class AdjustmentsFrm

    Dim db_conn As New constr
    ' (0) Save, (1) Update, (2) Delete.
    Dim strSecurities() As String = LoginAction("Adjustment")
    ''' <summary>
    ''' Zero means monthly periods; any other value means quarterly. It is read from sysArL(1) on
    ''' load and decides both which period list is bound and which of MonthId or QuarterId a save
    ''' fills.
    ''' </summary>
    Dim intPnLType As Int16
    ''' <summary>
    ''' The ID of the row loaded by a double-click. It is used only as the WHERE parameter of an
    ''' UPDATE, and clearObject resets it to 0.
    ''' </summary>
    Dim intAdjustID As Integer

    Private Sub AdjustmentsFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetSystemSettings has to run before sysArL(1) is read on the next line.
        Call GetSystemSettings()
        intPnLType = sysArL(1)
        With cboYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
            .DataSource = clsReportLibrary.BindCbYear()
        End With
        Call RefreshDG()
        ' clearObject comes after the year combo is bound, because FillPeriods exits while no year
        ' is selected.
        Call clearObject()
    End Sub

    Private Sub RefreshDG()
        ' Under a data lock, only years whose ID is above intDataLockYearID are listed. For
        ' example, lock year ID 5 shows rows with YearId 6 and up. Otherwise the filter is YearId
        ' > 0.
        dgvAdjust.DataSource = dtblMain("SELECT AdjOnEarning.ID, YearId, MonthId, QuarterId, FiscalYear, Period, JournalId, ShortDesc, AdjustmentAmt " & _
                                        "FROM PeriodYear INNER JOIN AdjOnEarning ON PeriodYear.ID = AdjOnEarning.YearId " & _
                                        "WHERE AdjOnEarning.YearId > ? ORDER BY AdjOnEarning.ID", IIf(blnDataLock, intDataLockYearID, 0))
        NotAllowDGvSort(dgvAdjust)
        ' These key columns are hidden but are still read by the double-click and delete handlers.
        For Each strCol As String In New String() {"ID", "YearId", "MonthId", "QuarterId"}
            dgvAdjust.Columns(strCol).Visible = False
        Next
        btnAdd.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        ' Delete needs both the delete permission and at least one row in the grid.
        btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True And dgvAdjust.Rows.Count > 0)
    End Sub

    Private Sub clearObject()
        ' Tag 0 means insert and 1 means update. btnSave_Click reads it to choose the SQL and to
        ' decide whether to append the ID parameter.
        Me.Tag = 0
        intAdjustID = 0
        txtJournal.Text = ""
        txtDesc.Text = ""
        txtAmount.Text = ""
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        Call FillPeriods()
    End Sub

    Private Sub FillPeriods()
        ' With no year selected, the period combo keeps whatever list it had.
        If cboYear.SelectedIndex < 0 Then Exit Sub
        With cboPeriod
            .DisplayMember = "Description"
            .ValueMember = "ID"
            If intPnLType = 0 Then
                .DataSource = clsReportLibrary.BindCbMonth(cboYear)
            Else
                .DataSource = clsReportLibrary.BindCbQuarter(cboYear)
            End If
        End With
    End Sub

    Private Sub cboYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        Call FillPeriods()
    End Sub

    Private Sub dgvAdjust_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAdjust.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Me.Tag = 1
        With dgvAdjust.Rows(e.RowIndex)
            intAdjustID = .Cells("ID").Value
            cboYear.SelectedValue = .Cells("YearId").Value
            ' Setting SelectedValue refills periods only if the year index actually changes. The
            ' explicit call rebinds the list before the period is selected.
            Call FillPeriods()
            cboPeriod.SelectedValue = IIf(intPnLType = 0, .Cells("MonthId").Value, .Cells("QuarterId").Value)
            ' Appending "" turns a DBNull cell into an empty string.
            txtJournal.Text = .Cells("JournalId").Value & ""
            txtDesc.Text = .Cells("ShortDesc").Value & ""
            txtAmount.Text = .Cells("AdjustmentAmt").Value & ""
        End With
        ' When editing, the Save button follows the update permission instead of the save
        ' permission.
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        tbcAdjust.SelectTab("Detail")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call clearObject()
        tbcAdjust.SelectTab("Detail")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcAdjust.SelectTab("Browse")
    End Sub

    Private Sub tbcAdjust_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcAdjust.SelectedIndexChanged
        ' Returning to the Browse tab (index 0) reloads the grid along with the button states.
        If tbcAdjust.SelectedIndex = 0 Then Call RefreshDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    Private Function btnValidation() As Boolean
        If cboYear.SelectedIndex < 0 Or cboPeriod.SelectedIndex < 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgRFiscalYear, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If Not IsNumeric(txtAmount.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgDataGrid(""), MsgBoxStyle.Exclamation, strErrorMsgTitle)
            txtAmount.Focus()
            Return False
        End If
        ' The data-lock check on the chosen year gives the final answer once the field checks have
        ' passed.
        Return checkDataLock(cboYear.SelectedValue, "save")
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The confirmation is asked before the fields are validated.
        If MsgBox(clsYesNo.strClsYesNoSaveAdjust, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) <> vbYes Then Exit Sub
        If btnValidation() = False Then Exit Sub

        Dim cnAdjust As New OleDbConnection(db_conn.ConnectDB())
        Dim cmAdjust As New OleDbCommand("", cnAdjust)
        If Me.Tag = 0 Then
            cmAdjust.CommandText = "INSERT INTO AdjOnEarning(YearId, MonthId, QuarterId, JournalId, Period, ShortDesc, AdjustmentAmt) VALUES(?, ?, ?, ?, ?, ?, ?)"
        Else
            cmAdjust.CommandText = "UPDATE AdjOnEarning SET YearId = ?, MonthId = ?, QuarterId = ?, JournalId = ?, Period = ?, ShortDesc = ?, AdjustmentAmt = ? WHERE ID = ?"
        End If
        With cmAdjust.Parameters
            ' OleDb matches parameters by position, so this order must follow the ? order in both
            ' statements. The ID goes last for the UPDATE.
            .AddWithValue("?", cboYear.SelectedValue)
            ' Exactly one of MonthId or QuarterId gets the period ID, according to intPnLType.
            .AddWithValue("?", IIf(intPnLType = 0, cboPeriod.SelectedValue, DBNull.Value))
            .AddWithValue("?", IIf(intPnLType = 0, DBNull.Value, cboPeriod.SelectedValue))
            .AddWithValue("?", txtJournal.Text)
            ' Period stores the combo's display text, not its ID.
            .AddWithValue("?", cboPeriod.Text)
            .AddWithValue("?", txtDesc.Text)
            ' btnValidation has already checked IsNumeric on this text before CDec runs.
            .AddWithValue("?", CDec(txtAmount.Text))
            If Me.Tag = 1 Then .AddWithValue("?", intAdjustID)
        End With
        cnAdjust.Open()
        ' Finally disposes the command and closes the connection whether or not the statement
        ' throws.
        Try
            cmAdjust.ExecuteNonQuery()
        Finally
            cmAdjust.Dispose()
            cnAdjust.Close()
        End Try
        tbcAdjust.SelectTab("Browse")
        Call RefreshDG()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvAdjust.CurrentRow Is Nothing Then Exit Sub
        If MsgBox(clsYesNo.strClsYesNoDeleteAdjust, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        ' The lock is checked against the year of the selected row itself.
        If Not checkDataLock(dgvAdjust.CurrentRow.Cells("YearId").Value, "delete") Then Exit Sub

        Dim cnAdjust As New OleDbConnection(db_conn.ConnectDB())
        Dim cmAdjust As New OleDbCommand("DELETE FROM AdjOnEarning WHERE ID = ?", cnAdjust)
        ' The row removed is the grid's current row, not necessarily the one last loaded for
        ' editing.
        cmAdjust.Parameters.AddWithValue("?", dgvAdjust.CurrentRow.Cells("ID").Value)
        cnAdjust.Open()
        Try
            cmAdjust.ExecuteNonQuery()
        Finally
            cmAdjust.Dispose()
            cnAdjust.Close()
        End Try
        Call RefreshDG()
    End Sub

End Class
