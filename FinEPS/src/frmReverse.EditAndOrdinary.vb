' Loads a reverse-split record chosen in the main grid into the detail tabs for editing, and works
' out the reduction in ordinary shares from a new-to-existing ratio. A double-click on a main-grid
' row switches the form to update mode and fills the ratio boxes. It then binds the ordinary-share
' grid and loads the preference, loan stock, option and warrant tables, each with its own
' sub-category combo and ratio boxes. The shared intChange field controls the recalculate button:
' it is 1 after a load or calculation, and the first ratio edit moves it to 2. Guard flags are set
' False before each programmatic text or selection change and set back to True after it.
Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

    Private Sub dgvReverse_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReverse.CellDoubleClick
        ' A RowIndex of -1 means the header row was double-clicked, so no record is loaded.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        Dim sqlString As String
        Dim tempStr() As String
        Dim tempDate As String
        Dim rowTemp As DataGridViewRow
        Dim orodataTable As DataTable
        Dim x, intSub, intLSSub, intOPSub, intWRSub As Int16

        ' The mode switches to update before ClearData runs, so the rest of this handler fills
        ' fields for an existing record.
        gintMode = EPSLibrary.FormMode.md_Update

        'Clear all data
        ClearData()

        ' The main grid row supplies the record key in column 0, the sub-category in column 1, the
        ' issue date in column 2 and the ratio text in column 3.
        rowTemp = dgvReverse.CurrentRow
        cboSubCategory.Text = rowTemp.Cells(1).Value
        dpIssueDate.Text = rowTemp.Cells(2).Value
        ' The issue date box shows the raw cell value, while every query below uses this formatted
        ' copy.
        tempDate = clsLibrary.formatDate(rowTemp.Cells(2).Value)
        ' The ratio cell must be "A:B", existing before new. For example, "10:1" puts 10 in
        ' txtRatioTo (A) and 1 in txtRatioFrom (B).
        tempStr = Split(Trim(rowTemp.Cells(3).Value), ":")
        txtRatioFrom.Text = tempStr(1)
        txtRatioTo.Text = tempStr(0)
        ' Later steps read dgvReverse.CurrentRow again instead of this local reference.
        rowTemp = Nothing

        sqlString = clsRevise.reviseDCOrdSelectStatement("Reverse", dgvReverse.CurrentRow.Cells(0).Value, tempDate)
        orodataTable = clsLibrary.dtblMain(sqlString)

        With dgvReverseSplit
            .DataSource = orodataTable
            ' Columns 0 to 6 are locked, which leaves column 7, the reduction count, as the only
            ' editable column shown here.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
        End With


        ' lblNoExisting shows the total of column 6 and lblReverse the total of column 7.
        Call clsLibrary.CalculateExisting(dgvReverseSplit, lblNoExisting, 6)
        Call clsLibrary.calculateBonus(dgvReverseSplit, lblReverse, 7)
        Call clsLibrary.NotAllowDGvSort(dgvReverseSplit)

        'Load Preference Table
        PreferenceDataTable = clsRevise.revisedDCPreferenceTable(PreferenceDataTable, tempDate, Me.dgvReverse.CurrentRow.Cells(0).Value)

        ' Clearing the columns keeps the previous record's layout out of the preference grid until
        ' Display rebuilds it.
        dgvPref.Columns.Clear()
        ' The temporary ratio table and combo are loaded only when stored preference rows exist
        ' for this date and key.
        If PreferenceDataTable.Rows.Count > 0 Then
            Me.PreferenceTempDataTable = clsRevise.revisedDCPrefTempTable(dgvReverse.CurrentRow.Cells(0).Value)
            clsLibrary.CDCNonOPtionLoadDropDown(cboPrefSub, PreferenceTempDataTable, "SubID", "SubName", "pref")
        End If

        ' The first sub is selected while its guard flag is False. Its ratio is then found by
        ' matching SubName. If no name matches, intSub keeps its Int16 default of 0, so row 0 is
        ' shown.
        If cboPrefSub.Items.Count > 0 Then
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True
            With PreferenceTempDataTable
                ' This is a linear search, so with duplicate names the first matching row wins.
                For x = 0 To .Rows.Count - 1
                    If cboPrefSub.Text = .Rows(x)("SubName") Then
                        intSub = x
                        Exit For
                    End If
                Next

                blnPrefRatioFrom = False
                Me.txtPrefFrom.Text = .Rows(intSub)("Rfrom")
                blnPrefRatioFrom = True

                blnPrefRatioTo = False
                Me.txtPrefTo.Text = .Rows(intSub)("Rto")
                blnPrefRatioTo = True

                ' The ratio boxes are editable, but the apply and recalculate buttons stay off
                ' until a value changes. Only Display is available at first.
                Me.txtPrefFrom.Enabled = True
                Me.txtPrefTo.Enabled = True
                Me.btnConv.Enabled = False

                Me.btnPrefDisplay.Enabled = True
                Me.btnPrefReCal.Enabled = False
            End With
        Else
            ' With no preference subs, the boxes are blanked under their guard flags and every
            ' preference control is disabled.
            blnPrefRatioFrom = False
            Me.txtPrefFrom.Text = ""
            blnPrefRatioFrom = True

            blnPrefRatioTo = False
            Me.txtPrefTo.Text = ""
            blnPrefRatioTo = True

            Me.txtPrefFrom.Enabled = False
            Me.txtPrefTo.Enabled = False
            Me.btnConv.Enabled = False
            Me.btnPrefReCal.Enabled = False
            Me.btnPrefDisplay.Enabled = False
        End If

        'Load Loan Stocks 
        LoanStockDataTable = clsRevise.revisedDCLoanStockTable(LoanStockDataTable, tempDate, dgvReverse.CurrentRow.Cells(0).Value)

        dgvLS.Columns.Clear()
        If LoanStockDataTable.Rows.Count > 0 Then
            Me.LoanStockTempDataTable = clsRevise.revisedDCLSTempTable(dgvReverse.CurrentRow.Cells(0).Value)
            clsLibrary.CDCNonOPtionLoadDropDown(cboLSSub, LoanStockTempDataTable, "SubID", "SubName", "loanStock")
        End If

        ' The loan stock section follows the same pattern as preferences: select the first sub,
        ' match by SubName with a fallback to row 0, then fill Rfrom and Rto.
        If cboLSSub.Items.Count > 0 Then
            blnCboLSSub = False
            cboLSSub.SelectedIndex = 0
            blnCboLSSub = True

            With LoanStockTempDataTable
                For x = 0 To .Rows.Count - 1
                    If cboLSSub.Text = .Rows(x)("SubName") Then
                        intLSSub = x
                        Exit For
                    End If
                Next

                Me.txtLSFrom.Enabled = True
                Me.txtLSTo.Enabled = True
                Me.btnLSLoad.Enabled = False

                blnLSFrom = False
                Me.txtLSFrom.Text = .Rows(intLSSub)("Rfrom")
                blnLSFrom = True

                blnLSTo = False
                Me.txtLSTo.Text = .Rows(intLSSub)("Rto")
                blnLSTo = True

                Me.btnLSRecal.Enabled = False
                Me.btnLSDisplay.Enabled = True
            End With
        Else
            blnLSFrom = False
            Me.txtLSFrom.Text = ""
            blnLSFrom = True

            blnLSTo = False
            Me.txtLSTo.Text = ""
            blnLSTo = True

            Me.txtLSFrom.Enabled = False
            Me.txtLSTo.Enabled = False
            Me.btnLSLoad.Enabled = False
            Me.btnLSRecal.Enabled = False
            Me.btnLSDisplay.Enabled = False
        End If

        'Load Options
        OptionDataTable = clsRevise.revisedDCOptionTable(OptionDataTable, tempDate, dgvReverse.CurrentRow.Cells(0).Value)

        ' The option combo is filled from a table that also carries IssueDate, because each entry
        ' is labelled with both the name and the date.
        dgvOPBonus.Columns.Clear()
        If OptionDataTable.Rows.Count > 0 Then
            OptionTempRatioDataTable = clsRevise.revisedDCOptionTempTable(dgvReverse.CurrentRow.Cells(0).Value)
            clsLibrary.CDCOptionLoadDropDown(cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate", "option")
        End If

        'Load Exercise Price fro Option
        OPtionEXDataTable = clsRevise.revisedDCOptionExercisePriceTable(OPtionEXDataTable, tempDate, dgvReverse.CurrentRow.Cells(0).Value)

        ' The exercise-price table above is always reloaded, even when the combo below turns out
        ' to be empty.
        dgvOPPrice.Columns.Clear()
        If cboSub.Items.Count > 0 Then
            blnCboSub = False
            Me.cboSub.SelectedIndex = 0
            blnCboSub = True
            With OptionTempRatioDataTable
                For x = 0 To .Rows.Count - 1
                    ' An option entry's text is SubName, "_" and the issue date in
                    ' EPSLibrary.strDateFormat. This lets one sub issued on two dates appear as
                    ' two entries, and the match must rebuild the same string.
                    If cboSub.Text = .Rows(x)("SubName") & "_" & Format(CDate(.Rows(x)("IssueDate")), EPSLibrary.strDateFormat) Then
                        intOPSub = x
                        Exit For
                    End If
                Next

                blnOpFrom = False
                Me.txtOptionFrom.Text = .Rows(intOPSub)("Rfrom")
                blnOpFrom = True

                blnOpTo = False
                Me.txtOptionTo.Text = .Rows(intOPSub)("Rto")
                blnOpTo = True


                blnOpExerPrice = False
                ' Options also carry adjustment ratios for exercise price and market price, loaded
                ' next to the conversion ratio.
                Me.txtOPAdjExer.Text = .Rows(intOPSub)("RatioExcercise")
                blnOpExerPrice = True

                blnOpMrkPrice = False
                Me.txtOPAdjMP.Text = .Rows(intOPSub)("RatioMP")
                blnOpMrkPrice = True

                Me.txtOptionFrom.Enabled = True
                Me.txtOptionTo.Enabled = True
                Me.btnOptBonus.Enabled = False

                Me.txtOPAdjExer.Enabled = True
                Me.txtOPAdjMP.Enabled = True
                Me.btnOPRecal.Enabled = False
                Me.btnOPDisplay.Enabled = True
            End With
        Else
            ' With no option subs, all four option boxes are disabled and blanked, along with
            ' their buttons.
            Me.txtOptionFrom.Enabled = False
            Me.txtOptionTo.Enabled = False
            Me.btnOptBonus.Enabled = False

            Me.txtOPAdjExer.Enabled = False
            Me.txtOPAdjMP.Enabled = False

            blnOpFrom = False
            Me.txtOptionFrom.Text = ""
            blnOpFrom = True

            blnOpTo = False
            Me.txtOptionTo.Text = ""
            blnOpTo = True

            blnOpExerPrice = False
            Me.txtOPAdjExer.Text = ""
            blnOpExerPrice = True

            blnOpMrkPrice = False
            Me.txtOPAdjMP.Text = ""
            blnOpMrkPrice = True
            Me.btnOPRecal.Enabled = False
            Me.btnOPDisplay.Enabled = False
        End If

        'Load Warrants Conversion Ratio.
        WarrantDataTable = clsRevise.revisedDCWarrantTable(WarrantDataTable, tempDate, dgvReverse.CurrentRow.Cells(0).Value)

        dgvWRBonus.Columns.Clear()
        If WarrantDataTable.Rows.Count > 0 Then
            warrantTempRatioDataTable = clsRevise.revisedDCWarrantTempTable(dgvReverse.CurrentRow.Cells(0).Value)
            ' The warrant combo is filled like the preference and loan stock combos, keyed by
            ' SubName alone.
            clsLibrary.CDCNonOPtionLoadDropDown(cboWRSub, warrantTempRatioDataTable, "SubID", "SubName", "warrant")

        End If

        'Load Warrants EX Price.
        WarrantEXDataTable = clsRevise.revisedDCWarrantExercisePriceTable(WarrantEXDataTable, tempDate, dgvReverse.CurrentRow.Cells(0).Value)

        dgvWrExcerPrice.Columns.Clear()
        If cboWRSub.Items.Count > 0 Then
            blnCboWrSub = False
            cboWRSub.SelectedIndex = 0
            blnCboWrSub = True

            With warrantTempRatioDataTable
                For x = 0 To .Rows.Count - 1
                    If cboWRSub.Text = .Rows(x)("SubName") Then
                        intWRSub = x

                        Exit For
                    End If
                Next

                blnWrFrom = False
                Me.txtWRFrom.Text = .Rows(intWRSub)("Rfrom")
                blnWrFrom = True

                blnWrTo = False
                ' In the warrant section, txtWarrant holds the Rto value and txtWRFrom holds
                ' Rfrom.
                Me.txtWarrant.Text = .Rows(intWRSub)("Rto")
                blnWrTo = True

                blnWrExerPrice = False
                Me.txtWRExerPrice.Text = .Rows(intWRSub)("RatioExcercise")
                blnWrExerPrice = True

                blnWrMrkPrice = False
                ' txtERAdjust receives the warrant market-price ratio (RatioMP).
                Me.txtERAdjust.Text = .Rows(intWRSub)("RatioMP")
                blnWrMrkPrice = True

                Me.txtWarrant.Enabled = True
                Me.txtWRFrom.Enabled = True
                Me.btnWRAllocate.Enabled = False

                Me.txtWRExerPrice.Enabled = True
                Me.txtERAdjust.Enabled = True
                Me.btnWRRecal.Enabled = False

                Me.btnWRDisplay.Enabled = True
            End With

        Else

            blnWrFrom = False
            Me.txtWRFrom.Text = ""
            blnWrFrom = True

            blnWrTo = False
            Me.txtWarrant.Text = ""
            blnWrTo = True

            blnWrExerPrice = False
            Me.txtWRExerPrice.Text = ""
            blnWrExerPrice = True

            blnWrMrkPrice = False
            Me.txtERAdjust.Text = ""
            blnWrMrkPrice = True

            Me.txtWarrant.Enabled = False
            Me.txtWRFrom.Enabled = False
            Me.btnWRAllocate.Enabled = False

            Me.txtWRExerPrice.Enabled = False
            Me.txtERAdjust.Enabled = False
            Me.btnWRRecal.Enabled = False

            Me.btnWRDisplay.Enabled = False
        End If

        ' Setting intChange to 1 marks the load as done, so the next edit to either ordinary ratio
        ' box enables btnOrdReCal.
        intChange = 1


        ' The selection group and Load button are locked while a record is open, and only the
        ' detail tabs can be used.
        btnLoad.Enabled = False
        gboData.Enabled = False
        tbcDetail.Enabled = True

        ' Save is available only when the update entry of strSecurities is True.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If

        Me.tbcDetail.SelectTab(0)
        Me.tbcReverse.SelectTab("Detail")

    End Sub

    Private Sub dgvReverse_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvReverse.DataBindingComplete
        Call clsRevisedDataGridView.revisedMainDGVDataBinding(Me.dgvReverse, 5)
    End Sub

    Private Sub tbcDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcDetail.Click
        ' The tab click passes on the split grid's row count, both ratio texts and the Load button
        ' caption in lower case.
        Call clsRevise.revisedDetailTabClick(tbcDetail, dgvReverseSplit.Rows.Count, txtRatioFrom.Text, txtRatioTo.Text, btnLoad.Text.ToLower)
    End Sub

    Private Sub selectShareReverse()
        ' The split grid is reselected from the issue date currently in the date picker, for the
        ' "Reverse" type.
        Call clsRevise.revisedOrdSelect(dpIssueDate.Text, "Reverse", dgvReverseSplit)
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ' Load takes the full path, which reselects the grid and recomputes the existing total.
        Call btnOrdCalculation(True)
    End Sub

    Private Sub btnLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.MouseHover
        ' The code computes existing * (B/A - 1), which equals the tooltip's existing * (B - A) /
        ' A.
        ToolTipReverse.SetToolTip(btnLoad, "Number of existing shares * (B – A) / A")
        ToolTipReverse.Active = True
    End Sub

    Private Sub dgvReverseSplit_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReverseSplit.CellEndEdit
        Call clsRevisedDataGridView.revisedOrdDataGridCellEndEditAndCellValidated(dgvReverseSplit, "Reverse", e)
        ' Only the reduction total needs refreshing after a cell edit, since column 6 is
        ' read-only.
        Call clsLibrary.calculateBonus(dgvReverseSplit, lblReverse, 7)
    End Sub

    Private Sub dgvReverseSplit_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReverseSplit.CellValidated
        Call clsRevisedDataGridView.revisedOrdDataGridCellEndEditAndCellValidated(dgvReverseSplit, "Reverse", e)
    End Sub

    Private Sub dgvReverseSplit_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvReverseSplit.CellValidating
        Call clsRevisedDataGridView.revisedOrdDataGridCellValidating(dgvReverseSplit, "Reverse", e)
    End Sub

    Private Sub dgvReverseSplit_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvReverseSplit.DataBindingComplete
        With dgvReverseSplit
            ' These key and helper columns stay bound but hidden, because other code reads them
            ' from the rows.
            .Columns("ID").Visible = False
            .Columns("Trans").Visible = False
            .Columns("TID").Visible = False
            .Columns("ShareNumber").Visible = False

            .Columns("Type").HeaderText = "Type of Securities"
            .Columns("Type").Width = 300

            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 100
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("TOTAL").HeaderText = "Number Of Existing Share"
            .Columns("TOTAL").Width = 140
            .Columns("TOTAL").DefaultCellStyle.Format = "N0"
            .Columns("TOTAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Reverse").HeaderText = "Reduction In Number" & vbNewLine & "of Share"
            .Columns("Reverse").Width = 155
            .Columns("Reverse").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            .Columns("OriIssueDate").Visible = False
            .Columns("TypeName").Visible = False
        End With

    End Sub

    Private Sub btnOrdReCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrdReCal.Click
        ' Recalculate reuses the rows already in the grid and reapplies the ratio without
        ' reselecting them.
        Call btnOrdCalculation(False)
    End Sub

    Private Sub btnOrdCalculation(ByVal blnReCal As Boolean)
        Dim i As Int16


        ' The checks run in order: B empty, A empty, B greater than A, then A equal to zero. For
        ' example, A=0 and B=3 stops at the third check. A division by zero is reached only if
        ' both are zero, and the fourth check catches that case.
        If txtRatioFrom.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdNewShare, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf txtRatioTo.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdExistOrd, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf CInt(txtRatioFrom.Text) > CInt(txtRatioTo.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf CInt(txtRatioTo.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdExistOrd, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        'Allow recalculate bonus if only last change is changing the ratio or if the whole grid is being reselected
        If blnReCal = True Then

            'Reselect the whole grid based on Ratio changes

            Call selectShareReverse()

        End If

        If dgvReverseSplit.Rows.Count >= 0 Then
            ' An empty grid runs no iterations, so only the totals below are refreshed.
            For i = 0 To dgvReverseSplit.Rows.Count - 1
                With dgvReverseSplit.Rows(i)
                    ' For example, 1,000 existing shares at A=10 and B=1 gives 1000 * (0.1 - 1) =
                    ' -900, stored as the text "-900". The N0 format rounds to whole shares and
                    ' adds thousands separators.
                    .Cells(7).Value = CDbl(.Cells(6).Value * (CInt(txtRatioFrom.Text) / CInt(txtRatioTo.Text) - 1)).ToString("N0")
                End With
            Next
        End If

        ' The existing total in column 6 changes only when the grid is reselected, so a plain
        ' recalculation skips it.
        If blnReCal = True Then
            Call clsLibrary.CalculateExisting(dgvReverseSplit, lblNoExisting, 6)

        End If

        Call clsLibrary.calculateBonus(dgvReverseSplit, lblReverse, 7)
        Call clsLibrary.NotAllowDGvSort(dgvReverseSplit)

        ' Whichever button started this calculation is disabled, so it can't be run twice for the
        ' same ratio.
        If blnReCal = True Then
            btnLoad.Enabled = False
        Else
            btnOrdReCal.Enabled = False
        End If

        ' Resetting intChange to 1 re-arms the ratio text handlers, so the next edit enables
        ' Recalculate again.
        intChange = 1
    End Sub

    Private Sub btnOrdReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrdReCal.MouseHover
        ToolTipReverse.SetToolTip(btnOrdReCal, "Number of existing shares * (B – A) / A")
        ToolTipReverse.Active = True
    End Sub

    Private Sub txtRatioFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioFrom.MouseHover
        ToolTipReverse.SetToolTip(txtRatioFrom, "Please enter number of total new  ordinary share (" & Chr(34) & "B" & Chr(34) & ")")
        ToolTipReverse.Active = True
    End Sub

    Private Sub txtRatioFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioFrom.TextChanged
        ' The button is enabled only on the move from state 1 to 2. Later edits while the state is
        ' 2 do nothing more, and an empty box never enables it.
        If txtRatioFrom.Text <> "" And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub txtRatioTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioTo.MouseHover
        ToolTipReverse.SetToolTip(txtRatioTo, "Please enter number of existing ordinary share (" & Chr(34) & "A" & Chr(34) & ")")
        ToolTipReverse.Active = True
    End Sub

    Private Sub txtRatioTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioTo.TextChanged
        If txtRatioTo.Text <> "" And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Only one help window is kept, in a shared EPSLibrary field, and a later click brings
        ' that same window forward.
        If EPSLibrary.frmReverseOrd Is Nothing Then
            Dim HelpForms As New frmReverseOrdHelp
            HelpForms.MdiParent = Me.MdiParent

            EPSLibrary.frmReverseOrd = HelpForms
            HelpForms.Show()
        Else
            EPSLibrary.frmReverseOrd.Activate()
        End If
    End Sub

    Private Sub PreferenceReverse()
        ' The preference table is reloaded for the picker's issue date alone, with no record key.
        ' The inputs are disabled when that date has no rows, and nothing here enables them
        ' otherwise.
        PreferenceDataTable = clsRevise.revisePreferenceTable(PreferenceDataTable, dpIssueDate.Text)

        If PreferenceDataTable.Rows.Count = 0 Then
            txtPrefFrom.Enabled = False
            txtPrefTo.Enabled = False
            btnConv.Enabled = False
        End If
    End Sub
End Class
