' Drives the preference-share and loan-stock parts of the reverse form: a subsidiary is picked in
' a combo box, its ratio pair is read from or written to a per-subsidiary temp table, and a grid
' is bound to the full data table and filtered to that subsidiary's rows. The revised value for
' each visible row is the existing value in column 9 times From/To (B/A in the tooltips).
' cboPrefSub_Enter saves the current subsidiary and ratios before a change, so
' cboPrefSub_SelectedIndexChanged can offer to recalculate the subsidiary being left. The
' blnPrefRatioFrom/blnPrefRatioTo flags stop programmatic text loads from being treated as user
' edits.
Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds and filters the preference grid for the selected subsidiary, fills only empty revised
    ''' cells, and marks the subsidiary as done ("Re" = 1).
    ''' </summary>
    Private Sub selectPrefReverse()
        Dim i As Short
        Dim intRow As Short
        With PreferenceTempDataTable

            ' Linear search by SubName; if nothing matches, intRow keeps its default of 0, so the
            ' first temp row is the one read and updated.
            For i = 0 To (.Rows.Count - 1)
                If cboPrefSub.Text = .Rows(i).Item("SubName") Then
                    intRow = i
                    Exit For
                End If
            Next i

            ' Stored ratios win over the text boxes: a text box value is copied in only when the
            ' stored one is an empty string.
            With .Rows(intRow)
                If .Item("Rfrom") = "" Then .Item("Rfrom") = txtPrefFrom.Text
                If .Item("Rto") = "" Then .Item("Rto") = txtPrefTo.Text
            End With
        End With

        ' Rebinding through Nothing forces a fresh bind to the whole PreferenceDataTable, which
        ' clears rows hidden by earlier filtering; columns 0 to 10 are locked, so only column 11
        ' and later stay editable.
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

        ' Sorting is turned off because the filter and fill loops below walk rows by index.
        Dim col As DataGridViewColumn
        For Each col In dgvPref.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Dim currencyManager1 As CurrencyManager
        If dgvPref.Rows.Count > 0 Then
            currencyManager1 = CType(Me.BindingContext(dgvPref.DataSource), CurrencyManager)
            Dim intSelectedRow As Integer
            For intSelectedRow = 0 To currencyManager1.Count - 1 Step 1

                With dgvPref.Rows(intSelectedRow)

                    ' A row stays visible only if column 3 equals the chosen subsidiary and column
                    ' 4 is on or before the issue date, which is parsed from the picker text with
                    ' CDate.
                    If .Cells(3).Value = cboPrefSub.Text And .Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        .Visible = True
                    Else
                        ' WinForms will not hide the row at the currency manager's current
                        ' position while binding is active, so binding is suspended before hiding;
                        ' it stays suspended for the rest of this method.
                        currencyManager1.SuspendBinding()
                        .Visible = False
                    End If
                End With
            Next intSelectedRow
        End If

        ' Only visible rows get defaults, so other subsidiaries' rows keep their values.
        For i = 0 To dgvPref.Rows.Count - 1
            If dgvPref.Rows(i).Visible = True Then
                ' An empty column 10 is seeded from column 8.
                If dgvPref.Rows(i).Cells(10).Value Is DBNull.Value Then dgvPref.Rows(i).Cells(10).Value = dgvPref.Rows(i).Cells(8).Value
                ' An empty column 11 gets column 9 * From / To. "/" is floating-point division, so
                ' with value 2.5, From 1 and To 2 the result is 2.5 * 0.5 = 1.25, stored as
                ' "1.250000". Existing values are left as they are, unlike prefRecalculate.
                If dgvPref.Rows(i).Cells(11).Value Is DBNull.Value Then _
                    dgvPref.Rows(i).Cells(11).Value = CDbl(dgvPref.Rows(i).Cells(9).Value * (CInt(txtPrefFrom.Text) / CInt(txtPrefTo.Text))).ToString("N6")
            End If
        Next
        btnConv.Enabled = False
        ' Uses the intRow found above, so it falls back to row 0 when no SubName matched.
        PreferenceTempDataTable.Rows(intRow).Item("Re") = 1
    End Sub

    ''' <summary>
    ''' Saves the subsidiary and ratios before the user changes the selection, because
    ''' SelectedIndexChanged reads them to recalculate the subsidiary being left.
    ''' </summary>
    Private Sub cboPrefSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrefSub.Enter
        strCboPrefSub = cboPrefSub.Text

        strPrefRatioFrom = txtPrefFrom.Text
        strPrefRatioTo = txtPrefTo.Text

    End Sub
    ''' <summary>
    ''' On a change of subsidiary, loads that subsidiary's stored ratios, clears the grid and sets
    ''' the buttons. If btnPrefReCal is enabled, the user is asked whether to recalculate the
    ''' previous subsidiary with its saved ratios.
    ''' </summary>
    Private Sub cboPrefSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrefSub.SelectedIndexChanged

        Dim i As Short
        Dim intRow As Short
        Dim strErrorMSG As String


        ' blnCboPrefSub gates the whole handler, so selection changes made while it is False have
        ' no effect here.
        If blnCboPrefSub = True Then
            With PreferenceTempDataTable
                For i = 0 To (.Rows.Count - 1)
                    If cboPrefSub.Text = .Rows(i).Item("SubName") Then
                        intRow = i
                        Exit For
                    End If
                Next i

                ' Sets SelectedValue to the row's SubID, which keeps the combo's value in line
                ' with the name just matched.
                Me.cboPrefSub.SelectedValue = .Rows(intRow).Item("SubID")

                ' Clearing the flag makes txtPrefFrom_TextChanged skip its update while the stored
                ' ratio is loaded; the same pattern follows for txtPrefTo.
                blnPrefRatioFrom = False
                Me.txtPrefFrom.Text = .Rows(intRow).Item("Rfrom")
                blnPrefRatioFrom = True

                blnPrefRatioTo = False
                Me.txtPrefTo.Text = .Rows(intRow).Item("Rto")
                blnPrefRatioTo = True

                ' clear table and re-select data base on subcode
                dgvPref.Columns.Clear()

                ' The text boxes now hold the newly selected subsidiary's stored ratios, so the
                ' empty tests below refer to it and not to the one being left.
                If btnPrefReCal.Enabled = False Then
                    ' Both ratios empty means the subsidiary has no conversion yet: only btnConv
                    ' is enabled and "Re" is reset to 0.
                    If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                        ' Activate selected button when data is not entered
                        btnConv.Enabled = True
                        btnPrefReCal.Enabled = False
                        btnPrefDisplay.Enabled = False
                        .Rows(intRow).Item("Re") = 0
                        ShareChange = False

                    Else
                        ' Activate selected button when data is entered

                        btnConv.Enabled = False
                        btnPrefReCal.Enabled = False
                        btnPrefDisplay.Enabled = True

                        .Rows(intRow).Item("Re") = 1
                        ShareChange = False

                    End If
                Else

                    ' Same button and "Re" rules as the branch above, but a recalculation for the
                    ' previous subsidiary is offered first.
                    If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                        ' Activate selected button when data is not entered

                        btnConv.Enabled = True

                        strErrorMSG = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                        If MsgBox(strErrorMSG, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                            ' The previous subsidiary's saved ratios are passed with blnClearDGV
                            ' True, so the grid ends up cleared again after the recalculation.
                            prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                        End If

                        btnPrefReCal.Enabled = False
                        btnPrefDisplay.Enabled = False

                        .Rows(intRow).Item("Re") = 0
                        ShareChange = False

                    Else
                        ' Activate selected button when data is entered

                        btnConv.Enabled = False

                        strErrorMSG = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")

                        If MsgBox(strErrorMSG, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                            prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                        End If

                        btnPrefReCal.Enabled = False
                        btnPrefDisplay.Enabled = True

                        ' Marks the newly selected subsidiary as having ratios; ShareChange is
                        ' reset so nothing is shown as pending for it.
                        .Rows(intRow).Item("Re") = 1
                        ShareChange = False


                    End If

                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Tooltip names this box "B", the revised count, which the grid uses as the numerator.
    ''' </summary>
    Private Sub txtPrefFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.MouseHover
        ToolTipReverse.SetToolTip(txtPrefFrom, "Please enter revised number of ordinary shares to which per number of preference shares can be converted (""B"")")
        ToolTipReverse.Active = True
    End Sub
    ''' <summary>
    ''' Forwards user edits of B to the shared text-change helper, together with the subsidiary,
    ''' ShareChange and the recalculate button; loads made while the flag is False are skipped.
    ''' </summary>
    Private Sub txtPrefFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.TextChanged

        If blnPrefRatioFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefFrom.Text, ShareChange, btnPrefReCal)
        End If

    End Sub
    ''' <summary>
    ''' Tooltip names this box "A", the existing count, which the grid uses as the denominator.
    ''' </summary>
    Private Sub txtPrefTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.MouseHover
        ToolTipReverse.SetToolTip(txtPrefTo, "Please enter existing number of ordinary shares to which per number of preference shares can be converted (""A"")")
        ToolTipReverse.Active = True
    End Sub
    Private Sub txtPrefTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.TextChanged

        If blnPrefRatioTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefTo.Text, ShareChange, btnPrefReCal)
        End If

    End Sub
    ''' <summary>
    ''' Shows stored results, so revised cells that already hold values are not recomputed.
    ''' </summary>
    Private Sub btnPrefDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.Click
        selectPrefReverse()
    End Sub
    Private Sub btnPrefDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.MouseHover
        ToolTipReverse.SetToolTip(btnPrefDisplay, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub

    ''' <summary>
    ''' Checks the inputs before the first conversion; with no subsidiary selected nothing happens.
    ''' </summary>
    Private Sub btnConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConv.Click

        If cboPrefSub.Text <> "" Then
            ' Checks run in order: B empty, then A empty or zero, then B greater than A. OrElse
            ' keeps CInt from running on an empty A, and the zero check comes before any division.
            ' As a result B/A is at most 1.
            If txtPrefFrom.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtPrefTo.Text = "" OrElse CInt(txtPrefTo.Text) = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf CInt(txtPrefFrom.Text) > CInt(txtPrefTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                selectPrefReverse()
            End If

        End If

    End Sub
    Private Sub btnConv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConv.MouseHover
        ToolTipReverse.SetToolTip(btnConv, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub

    ''' <summary>
    ''' Recalculates the current subsidiary from the text boxes and leaves the grid shown.
    ''' </summary>
    Private Sub btnPrefReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefReCal.Click
        prefRecalculate(txtPrefFrom.Text, txtPrefTo.Text, cboPrefSub.Text, False)
    End Sub
    ''' <summary>
    ''' Validates like btnConv_Click, then always writes the ratios to the temp row and overwrites
    ''' column 11 for every visible row, including values entered by hand. blnClearDGV True clears
    ''' the grid afterwards, for recalculations done on behalf of a subsidiary that is no longer
    ''' selected.
    ''' </summary>
    Private Sub prefRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)

        Dim i, j As Integer
        Dim intRow As Integer
        Dim intSelectedRow As Integer
        Dim dblPrice As Double

        If strFrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf strTo = "" OrElse CInt(strTo) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            With PreferenceTempDataTable
                For i = 0 To (.Rows.Count - 1)
                    If strSub = .Rows(i).Item("SubName") Then
                        intRow = i
                        Exit For
                    End If
                Next i

                ' Unlike selectPrefReverse, stored ratios are replaced without checking whether
                ' they are empty.
                .Rows(intRow).Item("Rfrom") = strFrom
                .Rows(intRow).Item("Rto") = strTo
            End With

            With dgvPref
                .DataSource = Nothing
                ' Same rebind, column locking and filter as selectPrefReverse, but keyed on
                ' strSub, which may be the previous subsidiary, not on the combo text.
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

            Dim col As DataGridViewColumn
            For Each col In dgvPref.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            Dim currencyManager1 As CurrencyManager
            If dgvPref.Rows.Count > 0 Then
                currencyManager1 = CType(Me.BindingContext(dgvPref.DataSource), CurrencyManager)

                For intSelectedRow = 0 To currencyManager1.Count - 1 Step 1

                    With dgvPref.Rows(intSelectedRow)
                        If .Cells(3).Value = strSub And .Cells(4).Value <= CDate(dpIssueDate.Text) Then
                            .Visible = True
                        Else
                            ' Binding is suspended before hiding for the same currency-position
                            ' reason as in selectPrefReverse.
                            currencyManager1.SuspendBinding()
                            .Visible = False
                        End If
                    End With
                Next intSelectedRow
            End If

            For j = 0 To dgvPref.Rows.Count - 1
                If dgvPref.Rows(j).Visible = True Then
                    ' For example, value 10 with From 3 and To 4 gives 10 * 0.75 = 7.5, written as
                    ' "7.500000".
                    dblPrice = dgvPref.Rows(j).Cells(9).Value * (CInt(strFrom) / CInt(strTo))
                    dgvPref.Rows(j).Cells(11).Value = dblPrice.ToString("N6")
                End If
            Next

            PreferenceTempDataTable.Rows(intRow).Item("Re") = 1
            ShareChange = False
            ' Turning the button off means a later change of subsidiary goes through the no-prompt
            ' branch until the ratios are edited again.
            btnPrefReCal.Enabled = False

            If blnClearDGV = True Then dgvPref.Columns.Clear()
        End If
    End Sub
    Private Sub btnPrefReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefReCal.MouseHover
        ToolTipReverse.SetToolTip(btnPrefReCal, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub
    ''' <summary>
    ''' After an edit in column 11, a numeric ReviseTo value is rewritten with six decimals, so "3"
    ''' becomes "3.000000"; non-numeric text is left as typed.
    ''' </summary>
    Private Sub dgvPref_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPref.CellEndEdit
        If e.ColumnIndex = 11 AndAlso e.RowIndex >= 0 AndAlso IsNumeric(dgvPref.Rows(e.RowIndex).Cells("ReviseTo").Value) Then
            dgvPref.Rows(e.RowIndex).Cells("ReviseTo").Value = CDbl(dgvPref.Rows(e.RowIndex).Cells("ReviseTo").Value).ToString("N6")
        End If
    End Sub
    ''' <summary>
    ''' Validation and post-validation are handed to the shared grid helper, so these rules live
    ''' outside the form.
    ''' </summary>
    Private Sub dgvPref_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPref.CellValidated
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvPref, e)
    End Sub
    Private Sub dgvPref_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvPref.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvPref, e)
    End Sub
    ''' <summary>
    ''' Runs after every bind, including the rebinds made through Nothing in the display and
    ''' recalculate methods.
    ''' </summary>
    Private Sub dgvPref_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPref.DataBindingComplete
        clsRevisedDataGridView.RevisePreferenceDataBinding(dgvPref)
    End Sub
    ''' <summary>
    ''' Keeps one help window in EPSLibrary.frmReversePref: it is created as an MDI child of this
    ''' form's parent the first time, and brought to the front on later clicks.
    ''' </summary>
    Private Sub Prefpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Prefpicbox.Click

        If EPSLibrary.frmReversePref Is Nothing Then
            Dim frmReversePref As New frmReversePrefHelp
            frmReversePref.MdiParent = Me.MdiParent
            EPSLibrary.frmReversePref = frmReversePref
            frmReversePref.Show()
        Else
            EPSLibrary.frmReversePref.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Replaces LoanStockDataTable with the helper's result for the issue date; if no rows come
    ''' back, the loan-stock ratio boxes and load button are disabled.
    ''' </summary>
    Private Sub LSReverse()

        LoanStockDataTable = clsRevise.reviseLoanStockTable(LoanStockDataTable, dpIssueDate.Text)


        If LoanStockDataTable.Rows.Count = 0 Then
            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Loan-stock counterpart of selectPrefReverse, with the same row lookup, filter, default fill
    ''' and "Re" marking, using dgvLS, cboLSSub and the LS text boxes.
    ''' </summary>
    Private Sub SelectLSReverse()
        Dim i As Short
        Dim intRow As Short
        With LoanStockTempDataTable

            For i = 0 To (.Rows.Count - 1)
                If cboLSSub.Text = .Rows(i).Item("SubName") Then
                    intRow = i
                    Exit For
                End If
            Next i

            ' As with preferences, a stored ratio is kept unless it is an empty string.
            With .Rows(intRow)
                If .Item("Rfrom") = "" Then .Item("Rfrom") = txtLSFrom.Text
                If .Item("Rto") = "" Then .Item("Rto") = txtLSTo.Text
            End With
        End With

        With dgvLS
            .DataSource = Nothing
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

        Dim col As DataGridViewColumn
        For Each col In dgvLS.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Dim currencyManager2 As CurrencyManager
        ' Binding is suspended before rows are hidden, as in the preference grid, because the
        ' current-position row cannot be hidden while bound.
        If dgvLS.Rows.Count > 0 Then
            currencyManager2 = CType(Me.BindingContext(dgvLS.DataSource), CurrencyManager)
            Dim intSelectedRow As Integer
            For intSelectedRow = 0 To currencyManager2.Count - 1 Step 1

                With dgvLS.Rows(intSelectedRow)
                    If .Cells(3).Value = cboLSSub.Text And .Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        .Visible = True
                    Else
                        currencyManager2.SuspendBinding()
                        .Visible = False
                    End If
                End With
            Next intSelectedRow
        End If
        ' Column 11 defaults to column 9 * From / To with floating-point division, and only empty
        ' cells are filled.
        For i = 0 To dgvLS.Rows.Count - 1
            If dgvLS.Rows(i).Visible = True Then
                If dgvLS.Rows(i).Cells(10).Value Is DBNull.Value Then dgvLS.Rows(i).Cells(10).Value = dgvLS.Rows(i).Cells(8).Value
                If dgvLS.Rows(i).Cells(11).Value Is DBNull.Value Then _
                    dgvLS.Rows(i).Cells(11).Value = CDbl(dgvLS.Rows(i).Cells(9).Value * (CInt(txtLSFrom.Text) / CInt(txtLSTo.Text))).ToString("N6")
            End If
        Next
        btnLSLoad.Enabled = False
        ' intRow is 0 when no SubName matched, so the first loan-stock temp row is marked in that
        ' case.
        LoanStockTempDataTable.Rows(intRow).Item("Re") = 1
    End Sub
    ''' <summary>
    ''' Saves the loan-stock subsidiary and ratios as they were before the selection changes.
    ''' </summary>
    Private Sub cboLSSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.Enter
        strCboLSSub = cboLSSub.Text
        strLSFrom = txtLSFrom.Text
        strLSTo = txtLSTo.Text
    End Sub

End Class
