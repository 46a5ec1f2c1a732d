' Drives the preference-share tab and the start of the loan-stock tab of the share-split form. The
' user picks a subsidiary in a combo box and enters an existing ratio A and a revised ratio B. The
' grid then shows that subsidiary's records dated on or before the issue date, with a revised
' value of existing value * B / A. Each subsidiary's ratios and an "Re" flag live in a temp table
' keyed by SubName, and the combo handlers read them back when the selection changes. Enter
' handlers snapshot the current subsidiary and ratios, so SelectedIndexChanged can offer to
' recalculate the one being left, while the blnPrefRatioFrom/To flags mute text-change handling
' when code fills the ratio boxes.
Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region


#Region "Preference Share"
#Region "Perferences Share Implementation"

    ''' <summary>
    ''' Shows the grid for the selected subsidiary without overwriting earlier work: typed ratios go
    ''' only into blank temp-table slots, and revised columns are filled only where they are still
    ''' DBNull. Both the Display and Conv buttons call this.
    ''' </summary>
    Private Sub selectPrefSplit()

        Dim PrefRowTotal As Short
        Dim currentRowDV As DataGridViewRow
        Dim currentMember As CurrencyManager

        With PreferenceTempDataTable
            ' If no temp row has a SubName matching the combo text, PrefRowTotal stays 0 and the
            ' first temp row is the one updated below.
            For PrefRowCounter As Short = 0 To .Rows.Count - 1
                If cboPrefSub.Text = .Rows(PrefRowCounter).Item("SubName") Then
                    PrefRowTotal = PrefRowCounter
                    Exit For
                End If
            Next
            With .Rows(PrefRowTotal)
                ' A ratio already stored for this subsidiary takes precedence over whatever is in
                ' the text boxes.
                If .Item("Rfrom") = "" Then
                    .Item("Rfrom") = txtPrefFrom.Text
                End If
                If .Item("Rto") = "" Then
                    .Item("Rto") = txtPrefTo.Text
                End If
            End With
        End With


        With dgvPref
            ' Clearing DataSource first makes the grid rebuild its columns from
            ' PreferenceDataTable, which is needed after the combo handler or prefRecalculate has
            ' called Columns.Clear.
            .DataSource = Nothing
            .DataSource = PreferenceDataTable
            ' Columns 0 to 10 are locked; column 11, the revised value, stays editable and is
            ' checked by the CellValidating and CellEndEdit handlers below.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = True
            .Columns(9).ReadOnly = True
            .Columns(10).ReadOnly = True
        End With

        ' Sorting is turned off because the loops below address grid rows by index, in step with
        ' the CurrencyManager positions.
        For Each prefColumn As DataGridViewColumn In dgvPref.Columns
            prefColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        ' Showing Accouting Record Which Only Less than or equal Date Issue 
        If dgvPref.Rows.Count > 0 Then
            ' A row stays visible only when column 3 equals the subsidiary name and the date in
            ' column 4 is on or before the issue date. SuspendBinding comes before hiding a row
            ' because a bound DataGridView will not hide the row at the CurrencyManager's current
            ' position while binding is active.
            currentMember = CType(BindingContext(dgvPref.DataSource), CurrencyManager)

            For i As Integer = 0 To currentMember.Count - 1
                currentRowDV = dgvPref.Rows(i)
                If currentRowDV.Cells(3).Value = cboPrefSub.Text And currentRowDV.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    currentRowDV.Visible = True
                Else
                    currentMember.SuspendBinding()
                    currentRowDV.Visible = False
                End If
            Next
        End If
        ' Hidden rows are skipped, so only the selected subsidiary's qualifying records receive
        ' defaults.
        For PrefDataTableVariance As Short = 0 To dgvPref.Rows.Count - 1 'For Calculation Variance

            If CBool(dgvPref.Rows(PrefDataTableVariance).Visible) Then


                ' A blank column 10 is seeded from column 8.
                If dgvPref.Rows(PrefDataTableVariance).Cells(10).Value Is DBNull.Value Then

                    dgvPref.Rows(PrefDataTableVariance).Cells(10).Value = dgvPref.Rows(PrefDataTableVariance).Cells(8).Value

                End If
                If dgvPref.Rows(PrefDataTableVariance).Cells(11).Value Is DBNull.Value Then

                    ' Example: column 9 = 2, A = 2, B = 5 gives 2 * (5 / 2) = 5, shown as
                    ' "5.000000". Because "/" is floating division, the fractional ratio 2.5 is
                    ' kept.
                    dgvPref.Rows(PrefDataTableVariance).Cells(11).Value = CDbl(dgvPref.Rows(PrefDataTableVariance).Cells(9).Value * (CInt(txtPrefTo.Text) / CInt(txtPrefFrom.Text))).ToString("N6")
                End If
            End If
        Next
        ' Conv is disabled once the grid is shown, and Re = 1 marks this subsidiary as computed.
        btnConv.Enabled = False
        'Change Recal param
        PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 1

    End Sub


    ''' <summary>
    ''' Captures the subsidiary and ratios before the user changes the selection.
    ''' SelectedIndexChanged uses this snapshot to recalculate the subsidiary being left rather than
    ''' the new one.
    ''' </summary>
    Private Sub cboPrefSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrefSub.Enter

        strCboPrefSub = cboPrefSub.Text
        strPrefRatioFrom = txtPrefFrom.Text
        strPrefRatioTo = txtPrefTo.Text

    End Sub

    ''' <summary>
    ''' blnCboPrefSub gates this handler. The handler loads the newly selected subsidiary's stored
    ''' ratios, clears the grid, and sets the buttons according to two things: whether a
    ''' recalculation is pending (btnPrefReCal enabled) and whether the new subsidiary already has
    ''' ratios.
    ''' </summary>
    Private Sub cboPrefSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrefSub.SelectedIndexChanged
        If blnCboPrefSub = True Then
            Dim PrefRowTotal As Short
            Dim strResult As String
            With PreferenceTempDataTable
                If .Rows.Count > 0 Then
                    For PrefRowCounter As Short = 0 To .Rows.Count - 1
                        If cboPrefSub.Text = .Rows(PrefRowCounter).Item("SubName") Then
                            PrefRowTotal = PrefRowCounter
                            Exit For
                        End If
                    Next

                    ' Uses the same SubName lookup as selectPrefSplit, so an unmatched name falls
                    ' back to row 0.
                    cboPrefSub.SelectedValue = .Rows(PrefRowTotal).Item("SubID")
                    ' Muting the flag around each assignment keeps the TextChanged handlers from
                    ' treating loaded values as user edits.
                    blnPrefRatioFrom = False
                    txtPrefFrom.Text = .Rows(PrefRowTotal).Item("Rfrom")
                    blnPrefRatioFrom = True
                    blnPrefRatioTo = False
                    txtPrefTo.Text = .Rows(PrefRowTotal).Item("Rto")
                    blnPrefRatioTo = True
                    ' Removing the columns empties the grid so that no rows from the previous
                    ' subsidiary stay on screen.
                    dgvPref.Columns.Clear()
                    If Not btnPrefReCal.Enabled Then
                        ' Both ratios blank means this subsidiary has not been converted yet, so
                        ' only Conv is offered and Re is reset to 0.
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                            btnConv.Enabled = True
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            'Change Recal param
                            PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 0
                            ShareChange = False
                        Else
                            ' Stored ratios mean results already exist, so Display is offered
                            ' instead of Conv.
                            btnConv.Enabled = False
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            'Change Recal param
                            PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 1

                            ShareChange = False

                        End If
                    Else
                        ' A pending edit exists here. If the user agrees, the previous subsidiary
                        ' is recalculated with the snapshot from cboPrefSub_Enter, passing True so
                        ' the grid ends up cleared for the new selection.
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                            btnConv.Enabled = True
                            strResult = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strResult, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            'Change Recal param
                            PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 0
                            ShareChange = False
                        Else
                            btnConv.Enabled = False
                            strResult = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strResult, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            'Change Recal param
                            PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 1
                            ShareChange = False
                        End If
                    End If
                End If

            End With
        End If

    End Sub


    Private Sub txtPrefFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.MouseHover
        ToolTipSplit.SetToolTip(txtPrefFrom, "Please enter existing number of ordinary shares to which per number of preference shares can be converted (""A"")")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Only user edits reach the shared helper. It receives the temp table, the subsidiary name,
    ''' the new text, ShareChange and the Recalc button.
    ''' </summary>
    Private Sub txtPrefFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.TextChanged
        'Enabled Recalculate
        If blnPrefRatioFrom Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefFrom.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    Private Sub txtPrefTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.MouseHover
        ToolTipSplit.SetToolTip(txtPrefTo, "Please enter revised number of ordinary shares to which per number of preference shares can be converted (""B"")")
        ToolTipSplit.Active = True
    End Sub

    Private Sub txtPrefTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.TextChanged
        'Enabled Recalculate
        If blnPrefRatioTo Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefTo.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    ''' <summary>
    ''' Display goes through selectPrefSplit, so revised values already in the grid are kept.
    ''' </summary>
    Private Sub btnPrefDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.Click

        selectPrefSplit()

    End Sub

    Private Sub btnPrefDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.MouseHover
        ToolTipSplit.SetToolTip(btnPrefDisplay, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' From must be non-blank and non-zero, which keeps B / A from dividing by zero. To must be
    ''' non-blank, and From may not exceed To; for example, A = 3 with B = 2 is rejected.
    ''' </summary>
    Private Sub btnConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConv.Click
        If cboPrefSub.Text <> "" Then
            If txtPrefFrom.Text = "" OrElse (IsNumeric(txtPrefFrom.Text) AndAlso CInt(txtPrefFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            End If
            If txtPrefTo.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            End If
            If CInt(txtPrefFrom.Text) > CInt(txtPrefTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            End If
            selectPrefSplit()
        End If

    End Sub

    Private Sub btnConv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConv.MouseHover
        ToolTipSplit.SetToolTip(btnConv, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Recalculates with the ratios currently typed and leaves the grid displayed (False).
    ''' </summary>
    Private Sub btnPrefReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefReCal.Click
        prefRecalculate(txtPrefFrom.Text, txtPrefTo.Text, cboPrefSub.Text, False)
    End Sub

    ''' <summary>
    ''' Differs from selectPrefSplit in two ways. It overwrites the stored ratios unconditionally,
    ''' and it recomputes column 11 for every visible row, replacing any value typed there; column
    ''' 10 is not touched. The checks at the top match btnConv_Click because callers pass ratios
    ''' that have not been validated.
    ''' </summary>
    Private Sub prefRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        Dim PrefRowTotal As Integer
        Dim currentRowDV As DataGridViewRow
        Dim currentMember As CurrencyManager

        With PreferenceTempDataTable
            For PrefRowCounter As Integer = 0 To .Rows.Count - 1
                If strSub = .Rows(PrefRowCounter).Item("SubName") Then
                    PrefRowTotal = PrefRowCounter
                    Exit For
                End If
            Next
            ' The stored ratios now match the values used for this calculation, so a later Display
            ' reuses them.
            .Rows(PrefRowTotal).Item("Rfrom") = strFrom
            .Rows(PrefRowTotal).Item("Rto") = strTo
        End With


        With dgvPref
            .DataSource = Nothing
            .DataSource = PreferenceDataTable
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = True
            .Columns(9).ReadOnly = True
            .Columns(10).ReadOnly = True
        End With

        For Each prefColumn As DataGridViewColumn In dgvPref.Columns
            prefColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        ' Showing Accouting Record Which Only Less than or equal Date Issue 
        If dgvPref.Rows.Count > 0 Then
            ' The filter matches on the strSub argument rather than the combo text. This matters
            ' when the combo handler recalculates the previously selected subsidiary.
            currentMember = CType(BindingContext(dgvPref.DataSource), CurrencyManager)

            For i As Integer = 0 To currentMember.Count - 1
                currentRowDV = dgvPref.Rows(i)
                If currentRowDV.Cells(3).Value = strSub And currentRowDV.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    currentRowDV.Visible = True
                Else
                    currentMember.SuspendBinding()
                    currentRowDV.Visible = False
                End If
            Next
        End If
        ' * B / A
        For PrefDataTableVariance As Integer = 0 To dgvPref.Rows.Count - 1 'For Calculation Variance
            If CBool(dgvPref.Rows(PrefDataTableVariance).Visible) Then
                Dim NewPrice As Double

                ' Example: column 9 = 1.5, A = 2, B = 5 gives 1.5 * 2.5 = 3.75, shown as
                ' "3.750000".
                NewPrice = Convert.ToDouble(CDec(dgvPref.Rows(PrefDataTableVariance).Cells(9).Value) * (CInt(strTo) / CInt(strFrom)))
                dgvPref.Rows(PrefDataTableVariance).Cells(11).Value = NewPrice.ToString("N6")

            End If
        Next

        'Change Recal param
        PreferenceTempDataTable.Rows(PrefRowTotal).Item("Re") = 1
        ShareChange = False
        btnPrefReCal.Enabled = False
        ' The combo handler passes True, so the recalculated grid is removed before the new
        ' subsidiary is shown.
        If blnClearDGV Then
            dgvPref.Columns.Clear()
        End If

    End Sub


    Private Sub btnPrefReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefReCal.MouseHover
        ToolTipSplit.SetToolTip(btnPrefReCal, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Post-edit handling of the editable column is delegated to the shared grid helper.
    ''' </summary>
    Private Sub dgvPref_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPref.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvPref, e)
    End Sub

    Private Sub dgvPref_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) _
    Handles dgvPref.DataBindingComplete

        ' Runs after every rebind, including the ones done by selectPrefSplit and prefRecalculate.
        clsRevisedDataGridView.RevisePreferenceDataBinding(dgvPref)
    End Sub

    Private Sub dgvPref_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvPref.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvPref, e)
    End Sub

    ''' <summary>
    ''' Keeps a single help window. frmShareSplitPref holds the instance, and a second click
    ''' activates it instead of opening another one.
    ''' </summary>
    Private Sub Prefpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Prefpicbox.Click
        Dim frmHelp As frmShareSplitPrefHelp
        If frmShareSplitPref Is Nothing Then
            frmHelp = New frmShareSplitPrefHelp
            frmHelp.MdiParent = Me.MdiParent
            frmShareSplitPref = frmHelp
            frmHelp.Show()
        Else
            frmShareSplitPref.Activate()
        End If
    End Sub

#End Region
#End Region

#Region "Conversion Implementation"
    ''' <summary>
    ''' Replaces LoanStockDataTable with the helper's result for the issue date. When no rows come
    ''' back, the loan-stock ratio inputs and Load button are disabled, so the tab cannot be
    ''' converted.
    ''' </summary>
    Private Sub LSSplit()
        LoanStockDataTable = clsRevise.reviseLoanStockTable(LoanStockDataTable, dpIssueDate.Text)
        If LoanStockDataTable.Rows.Count = 0 Then
            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loan-stock counterpart of selectPrefSplit, with the same steps: blank-only ratio storage,
    ''' rebind, row filtering and DBNull-only defaults.
    ''' </summary>
    Private Sub SelectLSSplit()

        Dim LSRowTotal As Short
        Dim currentRowDV As DataGridViewRow
        Dim currentMember As CurrencyManager

        With LoanStockTempDataTable
            ' An unmatched subsidiary name leaves LSRowTotal at 0, so the first temp row is
            ' updated.
            For LSRowCounter As Short = 0 To LoanStockTempDataTable.Rows.Count - 1
                If cboLSSub.Text = LoanStockTempDataTable.Rows(LSRowCounter).Item("SubName") Then
                    LSRowTotal = LSRowCounter
                    Exit For
                End If
            Next
            With LoanStockTempDataTable.Rows(LSRowTotal)
                If .Item("Rfrom") = "" Then
                    .Item("Rfrom") = txtLSFrom.Text
                End If
                If .Item("Rto") = "" Then
                    .Item("Rto") = txtLSTo.Text
                End If
            End With
        End With


        With dgvLS
            .DataSource = Nothing
            ' Rebinding from Nothing regenerates the columns; columns 0 to 10 are then locked,
            ' leaving column 11 editable.
            .DataSource = LoanStockDataTable
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = True
            .Columns(9).ReadOnly = True
            .Columns(10).ReadOnly = True
        End With


        For Each lsColumn As DataGridViewColumn In dgvLS.Columns
            lsColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvLS.Rows.Count > 0 Then
            currentMember = CType(BindingContext(dgvLS.DataSource), CurrencyManager)

            For i As Integer = 0 To currentMember.Count - 1
                currentRowDV = dgvLS.Rows(i)

                ' Same rule as the preference grid: column 3 must equal the selected subsidiary
                ' and the column 4 date must not be after the issue date. Binding is suspended
                ' before a row is hidden.
                If currentRowDV.Cells(3).Value = cboLSSub.Text And currentRowDV.Cells(4).Value <= CDate(dpIssueDate.Text) Then

                    currentRowDV.Visible = True
                Else
                    currentMember.SuspendBinding()
                    currentRowDV.Visible = False

                End If
            Next
        End If

        For LSTableVariance As Short = 0 To dgvLS.Rows.Count - 1


            If CBool(dgvLS.Rows(LSTableVariance).Visible) Then

                If dgvLS.Rows(LSTableVariance).Cells(10).Value Is DBNull.Value Then
                    ' A blank column 10 is seeded from column 8.
                    dgvLS.Rows(LSTableVariance).Cells(10).Value = dgvLS.Rows(LSTableVariance).Cells(8).Value
                End If

                If dgvLS.Rows(LSTableVariance).Cells(11).Value Is DBNull.Value Then
                    ' Example: column 9 = 4, txtLSFrom = 1, txtLSTo = 2 gives 4 * 2 / 1 = 8, shown
                    ' as "8.000000".
                    dgvLS.Rows(LSTableVariance).Cells(11).Value = CDbl(dgvLS.Rows(LSTableVariance).Cells(9).Value * (CInt(txtLSTo.Text) / CInt(txtLSFrom.Text))).ToString("N6")
                End If
            End If
        Next
        ' Disabling Load and setting Re = 1 marks this loan-stock subsidiary as computed.
        btnLSLoad.Enabled = False
        'Change Recal param
        LoanStockTempDataTable.Rows(LSRowTotal).Item("Re") = 1

    End Sub
    ''' <summary>
    ''' Snapshots the loan-stock subsidiary and ratios before a selection change, like
    ''' cboPrefSub_Enter.
    ''' </summary>
    Private Sub cboLSSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.Enter
        strCboLSSub = cboLSSub.Text
        strLSFrom = txtLSFrom.Text
        strLSTo = txtLSTo.Text
    End Sub

#End Region

End Class
