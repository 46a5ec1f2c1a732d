' Drives the edit path and the ordinary-share split calculation on the share split form.
' Double-clicking a split record puts the form in update mode and copies its sub-category, issue
' date and "A:B" ratio into the inputs. It then reloads the ordinary holdings grid, followed in
' turn by the preference, loan stock, option and warrant sections, each with a ratio dropdown
' filled from a temp table. btnOrdCalculate checks the ratio and fills each row's Split cell with
' existing shares × (B / A − 1). The shared intChange field ties the ratio text boxes to the
' recalculate button: it is 1 after a load or calculation and becomes 2 on the first non-empty
' edit. Each programmatic text or selection change is bracketed by its matching bln flag set False
' then True, so the flag is False while that assignment's change events run.
Imports FinEPS.clsConstantEPS
Imports FinEPS.clsRevise
Imports FinEPS.clsCmb
Imports FinEPS.clsLookup
Imports FinEPS.clsSecurity
Imports FinEPS.clsDataGridView
Imports FinEPS.clsConstantShareSplit
Imports FinEPS.clsStrSQL


Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

    Private Sub dgvSplit_CellDoubleClick(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSplit.CellDoubleClick

        ' RowIndex -1 is the column header row, which holds no record to edit.
        If e.RowIndex = -1 Then Exit Sub
        gintMode = EPSLibrary.FormMode.md_Update
        Dim strSQL, ipdate, strDate() As String
        Dim I, Index1, Index2, Index3, Index4 As Short

        ' Inputs are reset first so values from a previously edited record do not survive into
        ' this one.
        ClearData()

        ' The list row is expected to hold the record key in cell 0, sub-category in 1, issue date
        ' in 2 and the ratio as "A:B" in cell 3. The first part of the split goes to A and the
        ' second to B.
        With dgvSplit.CurrentRow
            cboSubCategory.Text = .Cells(1).Value
            dpIssueDate.Text = .Cells(2).Value
            ipdate = formatDate(.Cells(2).Value)
            strDate = Split(Trim(.Cells(3).Value), ":")
            txtRatioFrom.Text = strDate(0)
            txtRatioTo.Text = strDate(1)
        End With

        'To load Issuedate at right case 
        strSQL = reviseDCOrdSelectStatement("Split", dgvSplit.CurrentRow.Cells(0).Value, ipdate)

        ' The ordinary holdings are re-queried for this record and issue date rather than read
        ' from the list row.
        Dim dtbl As DataTable = dtblMain(strSQL)

        ' Columns 0 to 6 are locked, which leaves column 7 (the additional split shares) as the
        ' only editable one; dgvShareSplit_CellEndEdit re-totals that column.
        With Me.dgvShareSplit
            .DataSource = dtbl
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
        End With

        ' Column 6 holds the existing share count and column 7 the split result. These indexes
        ' must match the column order returned by the query.
        CalculateExisting(dgvShareSplit, lblNoExisting, _
                          6)
        calculateBonus(dgvShareSplit, lblSplit, _
                          7)
        NotAllowDGvSort(dgvShareSplit)

        'Preference
        PreferenceDataTable = revisedDCPreferenceTable _
        (PreferenceDataTable, ipdate, dgvSplit.CurrentRow.Cells(0).Value)

        ' The grid's columns are dropped so a grid with a different shape can be bound for this
        ' record.
        dgvPref.Columns.Clear()
        ' The dropdown is reloaded only when the record has preference rows. The enable/disable
        ' branch below tests the dropdown's item count, not the table.
        If PreferenceDataTable.Rows.Count > 0 Then
            PreferenceTempDataTable = revisedDCPrefTempTable _
            (dgvSplit.CurrentRow.Cells(0).Value)
            CDCNonOPtionLoadDropDown(cboPrefSub, PreferenceTempDataTable, _
                             "SubID", "SubName", "pref")
        End If

        If cboPrefSub.Items.Count > 0 Then
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True

            ' Finds the temp-table row whose SubName matches the selected entry. If nothing
            ' matches, Index1 keeps its default of 0, so the first row's ratios are shown.
            With PreferenceTempDataTable
                For I = 0 To .Rows.Count - 1
                    If cboPrefSub.Text = .Rows(I).Item("SubName") Then
                        Index1 = I
                        Exit For
                    End If
                Next

                blnPrefRatioFrom = False
                txtPrefFrom.Text = .Rows(Index1).Item("Rfrom")
                blnPrefRatioFrom = True

                blnPrefRatioTo = False
                txtPrefTo.Text = .Rows(Index1).Item("Rto")
                blnPrefRatioTo = True

                txtPrefFrom.Enabled = True
                txtPrefTo.Enabled = True
            End With
            ' The section's ratios come from the saved record, so only Display starts enabled.
            ' Convert and recalculate stay off until the user changes something.
            btnConv.Enabled = False
            btnPrefDisplay.Enabled = True
            btnPrefReCal.Enabled = False
        Else
            ' With no preference data, the ratio boxes are blanked and every preference control is
            ' disabled.
            blnPrefRatioFrom = False
            txtPrefFrom.Text = ""
            blnPrefRatioFrom = True

            blnPrefRatioTo = False
            txtPrefTo.Text = ""
            blnPrefRatioTo = True

            txtPrefFrom.Enabled = False
            txtPrefTo.Enabled = False
            btnConv.Enabled = False
            btnPrefReCal.Enabled = False
            btnPrefDisplay.Enabled = False
        End If

        'LoanStock
        LoanStockDataTable = revisedDCLoanStockTable(LoanStockDataTable, _
                      ipdate, dgvSplit.CurrentRow.Cells(0).Value)

        ' The loan stock section follows the same pattern as preference: clear the grid, fill the
        ' dropdown from the temp table, then pick the first entry.
        dgvLS.Columns.Clear()
        If LoanStockDataTable.Rows.Count > 0 Then
            LoanStockTempDataTable = revisedDCLSTempTable(dgvSplit.CurrentRow.Cells(0).Value) 'temp

            CDCNonOPtionLoadDropDown(cboLSSub, LoanStockTempDataTable, _
                             "SubID", "SubName", "loanStock")
        End If

        If cboLSSub.Items.Count > 0 Then
            blnCboLSSub = False
            cboLSSub.SelectedIndex = 0
            blnCboLSSub = True

            ' Index2 falls back to 0 when no SubName matches, the same as Index1.
            With LoanStockTempDataTable
                For I = 0 To .Rows.Count - 1
                    If cboLSSub.Text = .Rows(I).Item("SubName") Then
                        Index2 = I
                        Exit For
                    End If
                Next

                txtLSFrom.Enabled = True
                txtLSTo.Enabled = True
                btnLSLoad.Enabled = False

                blnLSFrom = False
                txtLSFrom.Text = .Rows(Index2).Item("Rfrom")
                blnLSFrom = True

                blnLsTo = False
                txtLSTo.Text = .Rows(Index2).Item("Rto")
                blnLsTo = True
            End With

            btnLSRecal.Enabled = False
            btnLSDisplay.Enabled = True
        Else
            blnLSFrom = False
            txtLSFrom.Text = ""
            blnLSFrom = True

            blnLsTo = False
            txtLSTo.Text = ""
            blnLsTo = True

            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
            btnLSRecal.Enabled = False
            btnLSDisplay.Enabled = False
        End If

        'Option
        OptionDataTable = revisedDCOptionTable(OptionDataTable, _
                        ipdate, dgvSplit.CurrentRow.Cells(0).Value)

        ' Option entries are keyed by sub-category together with issue date, so the option loader
        ' takes the extra IssueDate column.
        dgvOPBonus.Columns.Clear()
        If OptionDataTable.Rows.Count > 0 Then
            OptionTempRatioDataTable = revisedDCOptionTempTable(dgvSplit.CurrentRow.Cells(0).Value) 'temp

            CDCOptionLoadDropDown(cboSub, OptionTempRatioDataTable, _
            "SubID", "SubName", "IssueDate", "option")
        End If

        ' The exercise price table is reloaded even when the record has no option rows.
        OPtionEXDataTable = revisedDCOptionExercisePriceTable(OPtionEXDataTable, _
        ipdate, dgvSplit.CurrentRow.Cells(0).Value)
        dgvOPPrice.Columns.Clear()

        If cboSub.Items.Count > 0 Then
            blnCboSub = False
            cboSub.SelectedIndex = 0
            blnCboSub = True

            With OptionTempRatioDataTable
                For I = 0 To .Rows.Count - 1
                    ' An option dropdown entry reads as SubName, then "_", then the issue date
                    ' formatted with strDateFormat. The comparison rebuilds that text for each row
                    ' to find the match.
                    If cboSub.Text = .Rows(I).Item("SubName") & "_" & Format(CDate(.Rows(I).Item("IssueDate")), strDateFormat) Then
                        Index3 = I
                        Exit For
                    End If
                Next

                ' Besides the ratio pair, options also carry the exercise-price and market-price
                ' adjustment ratios.
                blnOpFrom = False
                txtOptionFrom.Text = .Rows(Index3).Item("Rfrom")
                blnOpFrom = True

                blnOpTo = False
                txtOptionTo.Text = .Rows(Index3).Item("Rto")
                blnOpTo = True

                blnOpExerPrice = False
                txtOPAdjExer.Text = .Rows(Index3).Item("RatioExcercise")
                blnOpExerPrice = True

                blnOpMrkPrice = False
                txtOPAdjMP.Text = .Rows(Index3).Item("RatioMP")
                blnOpMrkPrice = True
            End With

            txtOptionFrom.Enabled = True
            txtOptionTo.Enabled = True
            btnOptBonus.Enabled = False

            txtOPAdjExer.Enabled = True
            txtOPAdjMP.Enabled = True
            btnOPRecal.Enabled = False
            btnOPDisplay.Enabled = True
        Else
            txtOptionFrom.Enabled = False
            txtOptionTo.Enabled = False
            btnOptBonus.Enabled = False

            txtOPAdjExer.Enabled = False
            txtOPAdjMP.Enabled = False

            blnOpFrom = False
            txtOptionFrom.Text = ""
            blnOpFrom = True

            blnOpTo = False
            txtOptionTo.Text = ""
            blnOpTo = True

            blnOpExerPrice = False
            txtOPAdjExer.Text = ""
            blnOpExerPrice = True

            blnOpMrkPrice = False
            txtOPAdjMP.Text = ""
            blnOpMrkPrice = True

            btnOPDisplay.Enabled = False
            btnOPRecal.Enabled = False
        End If

        'Warrant
        WarrantDataTable = revisedDCWarrantTable(WarrantDataTable, _
                       ipdate, dgvSplit.CurrentRow.Cells(0).Value)

        ' The warrant section mirrors the option section, but its dropdown is keyed by SubName
        ' only.
        dgvWRBonus.Columns.Clear()
        If WarrantDataTable.Rows.Count > 0 Then
            warrantTempRatioDataTable = revisedDCWarrantTempTable _
            (dgvSplit.CurrentRow.Cells(0).Value)
            CDCNonOPtionLoadDropDown(cboWRSub, warrantTempRatioDataTable, _
                             "SubID", "SubName", "warrant")
        End If

        WarrantEXDataTable = revisedDCWarrantExercisePriceTable(WarrantEXDataTable, _
        ipdate, dgvSplit.CurrentRow.Cells(0).Value)

        dgvWrExcerPrice.Columns.Clear()
        If cboWRSub.Items.Count > 0 Then
            blnCboWrSub = False
            cboWRSub.SelectedIndex = 0
            blnCboWrSub = True

            With warrantTempRatioDataTable
                For I = 0 To .Rows.Count - 1
                    If cboWRSub.Text = .Rows(I).Item("SubName") Then
                        Index4 = I
                        Exit For
                    End If
                Next

                ' txtWRFrom receives Rfrom and txtWarrant receives Rto.
                blnWrFrom = False
                txtWRFrom.Text = .Rows(Index4).Item("Rfrom")
                blnWrFrom = True

                blnWrTo = False
                txtWarrant.Text = .Rows(Index4).Item("Rto")
                blnWrTo = True

                blnWrExerPrice = False
                txtWRExerPrice.Text = .Rows(Index4).Item("RatioExcercise")
                blnWrExerPrice = True

                blnWrMrkPrice = False
                txtERAdjust.Text = .Rows(Index4).Item("RatioMP")
                blnWrMrkPrice = True
            End With

            txtWarrant.Enabled = True
            txtWRFrom.Enabled = True
            btnWRAllocate.Enabled = False

            txtWRExerPrice.Enabled = True
            txtERAdjust.Enabled = True
            btnWRDisplay.Enabled = True
            btnWRRecal.Enabled = False
        Else
            blnWrFrom = False
            txtWRFrom.Text = ""
            blnWrFrom = True

            blnWrTo = False
            txtWarrant.Text = ""
            blnWrTo = True

            blnWrExerPrice = False
            txtWRExerPrice.Text = ""
            blnWrExerPrice = True

            blnWrMrkPrice = False
            txtERAdjust.Text = ""
            blnWrMrkPrice = True

            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False
            txtWRExerPrice.Enabled = False
            txtERAdjust.Enabled = False
            btnWRRecal.Enabled = False
            btnWRDisplay.Enabled = False
        End If

        ' Setting intChange to 1 arms the ratio TextChanged handlers, so the next real edit
        ' enables Recalculate.
        intChange = 1
        btnLoad.Enabled = False
        ' Save is enabled only when the user's security entry grants update access.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
        ' The record list is locked while a record is being edited, and the detail tabs are opened
        ' on their first page.
        gboData.Enabled = False

        tbcDetail.Enabled = True
        tbcDetail.SelectTab(0)
        tbcShareSplit.SelectTab("Detail")
    End Sub

    Private Sub dgvSplit_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) _
    Handles dgvSplit.DataBindingComplete

        ' Passes the list grid and column index 4 to the shared list-binding routine.
        revisedMainDGVDataBinding(dgvSplit, 4)

    End Sub

    Private Sub tbcDetail_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles tbcDetail.Click

        ' Passes the holdings row count, both ratio texts and the lower-cased Load caption, so the
        ' shared routine can decide whether leaving the tab is allowed.
        revisedDetailTabClick(tbcDetail, dgvShareSplit.Rows.Count, _
                      txtRatioFrom.Text, txtRatioTo.Text, btnLoad.Text.ToLower)

    End Sub

    Private Sub selectShareSplit()
        ' Re-queries the ordinary holdings for the date currently in dpIssueDate into
        ' dgvShareSplit.
        revisedOrdSelect(dpIssueDate.Text, "Split", dgvShareSplit)
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnLoad.Click

        ' Load mode re-queries the holdings before calculating.
        btnOrdCalculate(True)

    End Sub

    Private Sub btnLoad_MouseHover(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnLoad.MouseHover

        ToolTipSplit.SetToolTip(btnLoad, _
        "Number of existing shares * ((A / B) - 1)")
        ToolTipSplit.Active = True

    End Sub

    ''' <summary>
    ''' After the shared edit handling, the Split column total is recomputed so the label matches a
    ''' manual edit.
    ''' </summary>
    Private Sub dgvShareSplit_CellEndEdit(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvShareSplit.CellEndEdit

        revisedOrdDataGridCellEndEditAndCellValidated(dgvShareSplit, "Split", e)

        calculateBonus(dgvShareSplit, lblSplit, _
                      7)

    End Sub

    ''' <summary>
    ''' Uses the same shared routine as CellEndEdit, so both events apply identical handling.
    ''' </summary>
    Private Sub dgvShareSplit_CellValidated(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvShareSplit.CellValidated

        revisedOrdDataGridCellEndEditAndCellValidated(dgvShareSplit, "Split", e)

    End Sub

    Private Sub dgvShareSplit_CellValidating(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
    Handles dgvShareSplit.CellValidating

        revisedOrdDataGridCellValidating(dgvShareSplit, "Split", e)

    End Sub

    Private Sub dgvShareSplit_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) _
    Handles dgvShareSplit.DataBindingComplete
        ' Columns are addressed by name, so the query must return every column named here or
        ' binding will raise.
        With dgvShareSplit

            .Columns("ID").Visible = False
            .Columns("Trans").Visible = False
            .Columns("TID").Visible = False
            .Columns("ShareNumber").Visible = False

            .Columns("Type").HeaderText = "Type of Securities"
            .Columns("Type").Width = 300
            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 100
            .Columns("IssueDate").DefaultCellStyle.Alignment _
            = DataGridViewContentAlignment.MiddleCenter

            .Columns("TOTAL").HeaderText = "Number Of Existing Share"
            .Columns("TOTAL").Width = 145
            ' "N0" shows whole numbers with thousands separators, e.g. 12345 becomes "12,345".
            .Columns("TOTAL").DefaultCellStyle.Format = "N0"
            .Columns("TOTAL").DefaultCellStyle.Alignment _
            = DataGridViewContentAlignment.MiddleRight

            .Columns("Split").HeaderText = "Additional Split Share"
            .Columns("Split").Width = 145
            .Columns("Split").DefaultCellStyle.Alignment _
            = DataGridViewContentAlignment.MiddleRight

            .Columns("OriIssueDate").Visible = False
            .Columns("TypeName").Visible = False
        End With
    End Sub

    Private Sub btnOrdReCal_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnOrdReCal.Click

        ' Recalculate mode reuses the rows already in the grid instead of re-querying.
        btnOrdCalculate(False)

    End Sub

    ''' <summary>
    ''' blnReCal is True for Load: re-query, recompute, re-total existing shares, then disable Load.
    ''' It is False for Recalculate: recompute on current rows, then disable Recalculate.
    ''' </summary>
    Private Sub btnOrdCalculate(ByVal blnReCal As Boolean)

        Dim i As Integer
        Dim intTempSplit As Double

        ' Both blank checks and the numeric checks must come before the CInt comparison, because
        ' CInt of an empty or non-numeric string throws.
        If txtRatioFrom.Text = "" Then

            MsgBox(strClsErrorMsgOrdExistOrd, MsgBoxStyle.Exclamation, _
            strErrorMsgTitle)

        ElseIf txtRatioTo.Text = "" Then

            MsgBox(strClsErrorMsgOrdNewShare, MsgBoxStyle.Exclamation, _
            strErrorMsgTitle)

        ElseIf Not IsNumeric(txtRatioFrom.Text) OrElse CInt(txtRatioFrom.Text) = 0 Then

            MsgBox(strClsErrorMsgOrdExistOrd, MsgBoxStyle.Exclamation, _
            strErrorMsgTitle)

        ElseIf Not IsNumeric(txtRatioTo.Text) Then

            MsgBox(strClsErrorMsgOrdNewShare, MsgBoxStyle.Exclamation, _
            strErrorMsgTitle)

        ElseIf CInt(txtRatioFrom.Text) > CInt(txtRatioTo.Text) Then

            MsgBox(strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, _
            strErrorMsgTitle)

        Else
            If blnReCal = True Then
                selectShareSplit()
            End If

            If dgvShareSplit.Rows.Count > 0 Then
                For i = 0 To dgvShareSplit.Rows.Count - 1
                    With dgvShareSplit.Rows(i).Cells(7)
                        ' Example: 1,000 existing shares with A = 2 and B = 5 gives 1000 × (5 / 2
                        ' − 1) = 1,500 additional shares. With A = B the result is 0.
                        intTempSplit = _
                        dgvShareSplit.Rows(i).Cells(6).Value * ((CInt(txtRatioTo.Text) / CInt(txtRatioFrom.Text)) - 1)

                        ' The cell receives formatted text with thousands separators rather than a
                        ' number.
                        .Value = intTempSplit.ToString("N0")
                    End With
                Next
            End If

            ' Existing totals change only when rows were re-queried, so they are recounted only in
            ' Load mode.
            If blnReCal = True Then

                CalculateExisting(dgvShareSplit, lblNoExisting, _
                     6)

            End If

            calculateBonus(dgvShareSplit, lblSplit, _
                         7)
            NotAllowDGvSort(dgvShareSplit)

            If blnReCal = True Then
                btnLoad.Enabled = False
            Else
                btnOrdReCal.Enabled = False
            End If
            ' Rearms the TextChanged handlers so the next ratio edit enables Recalculate again.
            intChange = 1
        End If

    End Sub

    Private Sub btnOrdReCal_MouseHover(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnOrdReCal.MouseHover

        ToolTipSplit.SetToolTip(btnOrdReCal, _
        "Number of existing shares * ((A / B) - 1)")

        ToolTipSplit.Active = True

    End Sub

    Private Sub txtRatioFrom_MouseHover(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtRatioFrom.MouseHover

        ToolTipSplit.SetToolTip(txtRatioFrom, "Please enter number of existing ordinary share (''A'')")
        ToolTipSplit.Active = True

    End Sub

    Private Sub txtRatioFrom_TextChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtRatioFrom.TextChanged
        ' Only the first non-empty edit after a calculation acts, because it moves intChange from
        ' 1 to 2. Clearing the box does not enable Recalculate.
        If txtRatioFrom.Text <> "" And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub txtRatioTo_MouseHover(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtRatioTo.MouseHover

        ToolTipSplit.SetToolTip(txtRatioTo, "Please enter number of total new  ordinary share (""B"")")
        ToolTipSplit.Active = True

    End Sub

    Private Sub txtRatioTo_TextChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtRatioTo.TextChanged

        ' Same rule as txtRatioFrom_TextChanged: either ratio box can move intChange to 2 and
        ' enable Recalculate.
        If txtRatioTo.Text <> "" And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If

    End Sub

    Private Sub OrdPicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdPicbox.Click
        ' At most one help window is opened through frmShareSplitOrd. Later clicks bring the
        ' existing window to the front instead of creating another.
        If frmShareSplitOrd Is Nothing Then

            Dim frmNew As New frmShareSplitOrdHelp

            ' The help window shares this form's MDI parent, so it opens inside the same
            ' container.
            frmNew.MdiParent = Me.MdiParent
            frmShareSplitOrd = frmNew
            frmNew.Show()
        Else
            frmShareSplitOrd.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the preference table for the current issue date. It only disables the preference
    ''' inputs when the table is empty and never enables them here.
    ''' </summary>
    Private Sub PreferenceSplit()

        'Preference
        PreferenceDataTable = revisePreferenceTable(PreferenceDataTable, dpIssueDate.Text)

        If PreferenceDataTable.Rows.Count = 0 Then
            txtPrefFrom.Enabled = False
            txtPrefTo.Enabled = False
            btnConv.Enabled = False
        End If
    End Sub

End Class
