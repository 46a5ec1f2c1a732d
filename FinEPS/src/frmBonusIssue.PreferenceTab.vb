' Backs the preference-share and loan-stock tabs of the bonus issue form. Picking a sub in a combo
' loads that sub's stored ratio (A in the From box, B in the To box) from a temp table.
' Recalculating writes the ratio back and binds the grid to the full data table. It then hides
' every row that belongs to another sub or has an issue date after dpIssueDate, and fills column
' 11 of the rows left with shares * B / A. Flag fields mute the TextChanged handlers while code
' fills the boxes. The temp table's "Re" column records per sub whether a ratio has been applied.
Imports System.Windows.Forms
Imports LorviRix
Imports FMergeControls
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Object
Imports System.Data.OleDb
Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

#Region "    Preference Method   "

    Private Sub cboPrefSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrefSub.SelectedIndexChanged

        ' blnCboPrefSub gates this handler, so selection changes raised while the combo is being
        ' filled or rebound do nothing here.
        If blnCboPrefSub = True Then
            With PreferenceTempDataTable
                Dim i As Short
                Dim strMsg, strCurrentPrefMsg As String
                Dim intRowPosition As Short
                Dim objDataRow As DataRow
                intRowPosition = 0
                If .Rows.Count > 0 Then
                    ' Finds the temp-table row for the chosen sub by name; if no name matches,
                    ' intRowPosition stays 0 and the first row's ratio is loaded.
                    For i = 0 To PreferenceTempDataTable.Rows.Count - 1
                        If cboPrefSub.Text = PreferenceTempDataTable.Rows(i).Item("SubName") Then
                            intRowPosition = i
                            Exit For
                        End If
                    Next
                    objDataRow = PreferenceTempDataTable.Rows(intRowPosition)
                    cboPrefSub.SelectedValue = objDataRow.Item("SubID")
                    ' The flags are cleared around each assignment so that loading stored values
                    ' does not pass them to RevisedNonOptionTabTextChange as if the user had typed
                    ' them.
                    blnPrefRatioFrom = False
                    txtPrefFrom.Text = objDataRow.Item("Rfrom")
                    blnPrefRatioFrom = True
                    blnPrefRatioTo = False
                    txtPrefTo.Text = objDataRow.Item("Rto")
                    blnPrefRatioTo = True
                    objDataRow = Nothing

                    ' The grid still shows the previous sub's rows, so its columns are dropped
                    ' until the user loads or displays the new sub.
                    dgvPref.Columns.Clear()

                    ' An enabled recalculate button means a ratio was edited but not yet applied,
                    ' which is why only that branch asks the user before moving on.
                    If btnPrefReCal.Enabled = False Then
                        ' Both boxes empty means the sub has no ratio yet, so only the load button
                        ' (btnConv) is offered and "Re" is reset to 0; otherwise the sub already
                        ' has a ratio and can be displayed.
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                            btnConv.Enabled = True
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            PreferenceTempDataTable.Rows(intRowPosition).Item("Re") = 0
                            ShareChange = False
                        Else
                            btnConv.Enabled = False
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            PreferenceTempDataTable.Rows(intRowPosition).Item("Re") = 1
                            ShareChange = False
                        End If
                    Else
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                            btnConv.Enabled = True
                            ' The prompt and the recalculation use strCboPrefSub and the
                            ' strPrefRatio fields rather than the newly selected sub, so it is the
                            ' pending edit that gets applied. True clears the grid afterwards.
                            strCurrentPrefMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strCurrentPrefMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                PrefReCalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            PreferenceTempDataTable.Rows(intRowPosition).Item("Re") = 0
                            ShareChange = False
                        Else
                            btnConv.Enabled = False
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) _
                       = MsgBoxResult.Yes Then
                                PrefReCalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            PreferenceTempDataTable.Rows(intRowPosition).Item("Re") = 1
                            ShareChange = False
                        End If
                    End If
                End If
            End With
        End If

    End Sub

    Private Sub btnPrefReCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefReCal.Click

        ' The button recalculates the currently selected sub from the live text boxes and keeps
        ' the grid on screen.
        PrefReCalculate(txtPrefFrom.Text, txtPrefTo.Text, cboPrefSub.Text, False)

    End Sub

    Private Sub PrefReCalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        ' A = 0 is rejected here because A is the divisor at column 11; an empty box is rejected
        ' too.
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        ' B may not be smaller than A, e.g. A = 3, B = 2 is refused while A = 2, B = 3 passes.
        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        Dim intRow As Integer
        With PreferenceTempDataTable
            Dim i As Integer
            ' If no sub name matches, intRow keeps its default of 0 and the ratio is written to
            ' the first row.
            For i = 0 To .Rows.Count - 1
                If strSub = .Rows(i).Item("SubName") Then
                    intRow = i
                    Exit For
                End If
            Next

            .Rows(intRow).Item("Rfrom") = strFrom
            .Rows(intRow).Item("Rto") = strTo

        End With

        With dgvPref

            ' Setting DataSource to Nothing first forces a full rebind, so the columns and
            ' DataBindingComplete are rebuilt from PreferenceDataTable.
            .DataSource = Nothing
            .DataSource = PreferenceDataTable
            .Columns(0).ReadOnly = True      'Company Code 
            .Columns(1).ReadOnly = True      'Admin Order No 
            .Columns(2).ReadOnly = True      'Admin Order Date 
            .Columns(3).ReadOnly = True      'SubID 
            .Columns(4).ReadOnly = True      'Issue Date 
            .Columns(5).ReadOnly = True      'ISIN 
            .Columns(6).ReadOnly = True      'CumDate 
            .Columns(7).ReadOnly = True      'ExDate 
            .Columns(8).ReadOnly = True      'RemDate 
            .Columns(9).ReadOnly = True      'Shares 
            .Columns(10).ReadOnly = True      'Shares 
        End With

        Dim col As DataGridViewColumn

        ' Sorting is turned off, since the loop below reaches rows by index and hides them one by
        ' one.
        For Each col In dgvPref.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        If dgvPref.Rows.Count > 0 Then
            Dim cmPref As CurrencyManager

            ' The CurrencyManager for the grid's source is needed because a row holding the
            ' current binding position cannot be hidden while binding is active.
            cmPref = CType(Me.BindingContext(dgvPref.DataSource), CurrencyManager)

            For intLoop As Integer = 0 To cmPref.Count - 1
                Dim dr As DataGridViewRow

                dr = dgvPref.Rows(intLoop)
                ' A row stays visible only if column 3 equals the sub passed in and its column-4
                ' date is on or before the form's issue date.
                If dr.Cells(3).Value = strSub And dr.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    dr.Visible = True
                Else
                    ' Binding is suspended before a row is hidden and is not resumed in this
                    ' method.
                    cmPref.SuspendBinding()
                    dr.Visible = False
                End If
            Next
        End If

        Dim intLoopB As Integer
        ' Only visible rows get a revised value. For example, shares 1000 with A = 2 and B = 3
        ' gives 1000 * (3 / 2) = 1500, formatted with six decimals by "N6".
        For intLoopB = 0 To dgvPref.Rows.Count - 1
            If dgvPref.Rows(intLoopB).Visible = True Then
                dgvPref.Rows(intLoopB).Cells(11).Value = (CDec(dgvPref.Rows(intLoopB).Cells(9).Value) * (CInt(strTo) / CInt(strFrom))).ToString("N6")
            End If
        Next

        ' Marks this sub's ratio as applied and resets ShareChange, leaving no pending change.
        PreferenceTempDataTable.Rows(intRow).Item("Re") = 1
        ShareChange = False

        btnPrefReCal.Enabled = False
        ' When called from a combo change, the grid is emptied because it holds the previous sub's
        ' rows.
        If blnClearDGV = True Then
            dgvPref.Columns.Clear()

        End If

    End Sub

    Private Sub btnPrefReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefReCal.MouseHover
        ' The tooltip states the same B / A formula used for column 11.
        ToolTipBonus.SetToolTip(btnPrefReCal, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    Private Sub btnPrefDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.Click
        selectPrefBonus()
    End Sub

    Private Sub txtPrefFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.MouseHover
        ToolTipBonus.SetToolTip(txtPrefFrom, "Please enter existing number of ordinary shares to which per number " & _
                    "of preference shares can be converted ('A')")
        ToolTipBonus.Active = True
    End Sub

    Private Sub txtPrefFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefFrom.TextChanged
        If blnPrefRatioFrom = True Then
            ' Typed changes go to RevisedNonOptionTabTextChange with the sub name, ShareChange and
            ' the recalculate button, so that shared code can record the edit for this sub.
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefFrom.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    Private Sub txtPrefTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.MouseHover
        ToolTipBonus.SetToolTip(txtPrefTo, "Please enter revised number of ordinary shares to which per number " & _
                    "of preference shares can be converted ('B')")
        ToolTipBonus.Active = True
    End Sub

    Private Sub txtPrefTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefTo.TextChanged
        If blnPrefRatioTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefTo.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    Private Sub btnConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConv.Click
        ' Nothing happens without a selected sub. Insert mode checks the ratio before loading;
        ' update mode loads straight away, and any other mode does nothing.
        If cboPrefSub.Text <> "" Then
            If gintMode = EPSLibrary.FormMode.md_Insert Then
                If txtPrefFrom.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
                If txtPrefTo.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
                ' The same B >= A rule as in PrefReCalculate is enforced before the first load.
                If CInt(txtPrefFrom.Text) > CInt(txtPrefTo.Text) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
                selectPrefBonus()
            ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
                selectPrefBonus()
            End If

        End If
    End Sub

    Private Sub btnConv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConv.MouseHover
        ToolTipBonus.SetToolTip(btnConv, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    '*** Revised here
    Private Sub dgvPref_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPref.CellEndEdit
        ' Cell editing, validation and post-binding setup of the preference grid are all handed to
        ' clsRevisedDataGridView.
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(Me.dgvPref, e)
    End Sub

    Private Sub dgvPref_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPref.DataBindingComplete
        clsRevisedDataGridView.RevisePreferenceDataBinding(Me.dgvPref)
    End Sub

    Private Sub dgvPref_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvPref.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(Me.dgvPref, e)
    End Sub

    Private Sub Prefpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Prefpicbox.Click

        ' Only one help window is kept; later clicks bring the existing one to the front instead
        ' of opening another.
        If (frmBonusPref Is Nothing) Then
            frmBonusPref = New frmBonusIssuePrefHelp()
            'Set the Parent Form of the Child window.
            frmBonusPref.MdiParent = Me.MdiParent
            'Display the new form.
            frmBonusPref.Show()
        Else
            frmBonusPref.Activate()
        End If

    End Sub

#End Region

#Region "       LoanStock Method        "

    Private Sub LSBonus()

        ' The loan-stock table is replaced by the result of reviseLoanStockTable for the current
        ' issue date. If that leaves no rows, the loan-stock ratio inputs and load button are
        ' disabled.
        LoanStockDataTable = clsRevise.reviseLoanStockTable(LoanStockDataTable, dpIssueDate.Text)

        If LoanStockDataTable.Rows.Count = 0 Then
            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
        End If

    End Sub

    Private Sub SelectLSBonus()
        ' Only a numeric zero for A is refused here; it is the divisor at column 11.
        If IsNumeric(txtLSFrom.Text) AndAlso CInt(txtLSFrom.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        Dim intRowCount As Short
        Dim intRowPosition As Short
        With LoanStockTempDataTable
            ' If no sub name matches, intRowPosition stays 0 and the first row is used.
            For intRowCount = 0 To .Rows.Count - 1
                If cboLSSub.Text = .Rows(intRowCount).Item("SubName") Then
                    intRowPosition = intRowCount
                    Exit For
                End If
            Next
            ' A ratio is stored only when the row has none yet, so a ratio already held for the
            ' sub is not overwritten by the text boxes.
            If .Rows(intRowPosition).Item("Rfrom") = "" Then
                .Rows(intRowPosition).Item("Rfrom") = txtLSFrom.Text
            End If
            If .Rows(intRowPosition).Item("Rto") = "" Then
                .Rows(intRowPosition).Item("Rto") = txtLSTo.Text
            End If

        End With

        With dgvLS

            ' Clearing the source first forces a fresh bind of LoanStockDataTable, as in
            ' PrefReCalculate.
            .DataSource = Nothing
            .DataSource = LoanStockDataTable
            .Columns(0).ReadOnly = True      'Company Code 
            .Columns(1).ReadOnly = True      'Admin Order No 
            .Columns(2).ReadOnly = True      'Admin Order Date 
            .Columns(3).ReadOnly = True      'SubID 
            .Columns(4).ReadOnly = True      'Issue Date 
            .Columns(5).ReadOnly = True      'ISIN 
            .Columns(6).ReadOnly = True      'CumDate 
            .Columns(7).ReadOnly = True      'ExDate 
            .Columns(8).ReadOnly = True      'RemDate 
            .Columns(9).ReadOnly = True      'Shares 
            .Columns(10).ReadOnly = True      'Shares 
        End With

        Dim col As DataGridViewColumn

        For Each col In dgvLS.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvLS.Rows.Count > 0 Then
            Dim cmLS As CurrencyManager
            Dim intLoopLS As Integer

            cmLS = CType(Me.BindingContext(dgvLS.DataSource), CurrencyManager)

            For intLoopLS = 0 To cmLS.Count - 1
                Dim dr As DataGridViewRow

                dr = dgvLS.Rows(intLoopLS)
                ' Rows are filtered by the combo text rather than by a parameter, and binding is
                ' suspended before each hide for the same reason as in the preference grid.
                If dr.Cells(3).Value = cboLSSub.Text And dr.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    dr.Visible = True
                Else
                    cmLS.SuspendBinding()
                    dr.Visible = False
                End If
            Next
        End If

        Dim intLoop As Short
        For intLoop = 0 To dgvLS.Rows.Count - 1
            If dgvLS.Rows(intLoop).Visible = True Then
                ' Columns 10 and 11 are filled only where they are null, so values already present
                ' survive. A new column 11 with shares 500, A = 4, B = 5 becomes 500 * 1.25 = 625,
                ' written with six decimals.
                If dgvLS.Rows(intLoop).Cells(10).Value Is System.DBNull.Value Then
                    dgvLS.Rows(intLoop).Cells(10).Value = dgvLS.Rows(intLoop).Cells(8).Value
                End If
                If dgvLS.Rows(intLoop).Cells(11).Value Is System.DBNull.Value Then
                    dgvLS.Rows(intLoop).Cells(11).Value = CDbl(dgvLS.Rows(intLoop).Cells(9).Value * (CInt(txtLSTo.Text) / CInt(txtLSFrom.Text))).ToString("N6")
                End If

            End If
        Next
        ' Once the sub is loaded, the load button is disabled and "Re" is set to 1 for its temp
        ' row.
        btnLSLoad.Enabled = False
        LoanStockTempDataTable.Rows(intRowPosition).Item("Re") = 1
    End Sub

    Private Sub cboLSSub_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLSSub.Enter

        ' Captures the sub and ratio as they stand when the combo gets focus. SelectedIndexChanged
        ' uses these to offer recalculation of the sub being left, not the one being entered.
        strCboLSSub = cboLSSub.Text
        strLSFrom = txtLSFrom.Text
        strLSTo = txtLSTo.Text
    End Sub

    Private Sub cboLSSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.SelectedIndexChanged

        ' Mirrors the preference handler, with blnLsSub, blnLSFrom and blnLsTo muting events while
        ' stored values are loaded. Unlike that handler, the grid and button logic below run even
        ' when the temp table is empty.
        If blnLsSub = True Then
            Dim i As Short
            Dim intRowPosition As Short
            Dim strCurrentLSMsg, strMsg As String

            With LoanStockTempDataTable

                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        If cboLSSub.Text = .Rows(i).Item("SubName") Then
                            intRowPosition = i
                            Exit For
                        End If
                    Next
                    cboLSSub.SelectedValue = .Rows(intRowPosition).Item("SubID")
                    blnLSFrom = False
                    txtLSFrom.Text = .Rows(intRowPosition).Item("Rfrom")
                    blnLSFrom = True
                    blnLsTo = False
                    txtLSTo.Text = .Rows(intRowPosition).Item("Rto")
                    blnLsTo = True
                End If
            End With

            dgvLS.Columns.Clear()

            ' An enabled recalculate button signals an unapplied ratio edit on the previous sub,
            ' so only that branch asks the user. Empty boxes reset "Re" to 0 and offer loading;
            ' otherwise "Re" is 1 and display is offered.
            If btnLSRecal.Enabled = False Then
                If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                    btnLSLoad.Enabled = True
                    btnLSRecal.Enabled = False
                    btnLSDisplay.Enabled = False
                    LoanStockTempDataTable.Rows(intRowPosition).Item("Re") = 0
                    ShareChange = False
                Else
                    btnLSLoad.Enabled = False
                    btnLSRecal.Enabled = False
                    btnLSDisplay.Enabled = True
                    LoanStockTempDataTable.Rows(intRowPosition).Item("Re") = 1
                    ShareChange = False
                End If
            Else
                If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                    btnLSLoad.Enabled = True
                    strCurrentLSMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                    If MsgBox(strCurrentLSMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) _
                        = MsgBoxResult.Yes Then
                        ' The snapshot from cboLSSub_Enter is recalculated, and True clears the
                        ' grid afterwards.
                        LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                    End If
                    btnLSRecal.Enabled = False
                    btnLSDisplay.Enabled = False
                    LoanStockTempDataTable.Rows(intRowPosition).Item("Re") = 0
                    ShareChange = False
                Else
                    btnLSLoad.Enabled = False
                    strMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                    If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) _
                        = MsgBoxResult.Yes Then
                        LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                    End If
                    btnLSRecal.Enabled = False
                    btnLSDisplay.Enabled = True
                    LoanStockTempDataTable.Rows(intRowPosition).Item("Re") = 1
                    ShareChange = False
                End If
            End If

        End If

    End Sub

    Private Sub btnLSRecal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.Click
        ' Recalculates the selected sub from the live boxes and keeps the grid visible, like
        ' btnPrefReCal.
        LSRecalculate(txtLSFrom.Text, txtLSTo.Text, cboLSSub.Text, False)
    End Sub

#End Region

End Class
