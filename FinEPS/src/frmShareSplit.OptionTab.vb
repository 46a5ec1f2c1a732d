' Drives the option tab of the share split form, plus a warrant step that revises both warrant
' tables by issue date and disables warrant inputs whose table comes back empty. An entry is keyed
' by the text "SubName_IssueDate". The cboSub handler loads that entry's A, B, exercise-price and
' market-price ratios from OptionTempRatioDataTable into the text boxes. opRecalculate validates
' those values, stores them back in the row, binds both option grids and shows only rows for that
' entry. It then writes revised bonus and exercise-price values into the grids. The row's "Re"
' column holds 1 once ratios exist or were applied and 0 when they are blank, and the blnOp* flags
' keep TextChanged handlers quiet while values are loaded in code.
Imports FinEPS.clsLibrary
Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces both warrant tables with the versions clsRevise returns for the issue date in
    ''' dpIssueDate, then disables inputs whose table has no rows. Controls are only ever disabled
    ''' here, never re-enabled.
    ''' </summary>
    Private Sub WarrantSplit()

        WarrantDataTable = clsRevise.reviseWarrantDataTable(WarrantDataTable, dpIssueDate.Text)

        WarrantEXDataTable = clsRevise.reviseWarrantExcersicePriceTable(WarrantEXDataTable, dpIssueDate.Text)


        ' With no warrant rows there is nothing to allocate, so the warrant count, From field and
        ' allocate button are turned off.
        If WarrantDataTable.Rows.Count = 0 Then

            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False

        End If

        ' The exercise-price adjustment inputs depend only on the exercise-price table, so they
        ' are gated separately from the warrant rows.
        If WarrantEXDataTable.Rows.Count = 0 Then

            txtERAdjust.Enabled = False
            txtWRExerPrice.Enabled = False

        End If


    End Sub

    ''' <summary>
    ''' Runs only while blnCboSub is True, so selection changes made while it is False are ignored.
    ''' </summary>
    Private Sub cboSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSub.SelectedIndexChanged
        Dim intSelectedCBOSubInDataTableRow As Int16
        If blnCboSub = True Then


            Dim strMsg As String
            Dim strMsgSplit() As String

            With OptionTempRatioDataTable

                If .Rows.Count > 0 Then

                    ' Finds the table row whose "SubName_IssueDate" text matches the combo text.
                    ' If nothing matches, the index keeps its default of 0 and the first row is
                    ' used.
                    For I As Int16 = 0 To .Rows.Count - 1
                        If cboSub.Text = .Rows(I).Item("SubName") & "_" & Format(CDate(.Rows(I).Item("IssueDate")), strDateFormat) Then
                            intSelectedCBOSubInDataTableRow = I
                            Exit For
                        End If
                    Next

                    cboSub.SelectedValue = .Rows(intSelectedCBOSubInDataTableRow).Item("SubID")

                    ' This assignment follows the SubID one, so SelectedValue ends up holding the
                    ' IssueDate value.
                    cboSub.SelectedValue = .Rows(intSelectedCBOSubInDataTableRow).Item("IssueDate")


                    ' Each flag is cleared around its text box fill so that its TextChanged
                    ' handler does not pass the loaded value to clsRevisedTextChange.
                    blnOpFrom = False

                    txtOptionFrom.Text = .Rows(intSelectedCBOSubInDataTableRow).Item("Rfrom")

                    blnOpFrom = True

                    blnOpTo = False

                    txtOptionTo.Text = .Rows(intSelectedCBOSubInDataTableRow).Item("Rto")

                    blnOpTo = True

                    blnOpExerPrice = False

                    txtOPAdjExer.Text = .Rows(intSelectedCBOSubInDataTableRow).Item("RatioExcercise")

                    blnOpExerPrice = True

                    blnOpMrkPrice = False

                    txtOPAdjMP.Text = .Rows(intSelectedCBOSubInDataTableRow).Item("RatioMP")

                    blnOpMrkPrice = True

                    ' Clearing the grid columns leaves nothing from the previous entry on screen
                    ' until Display or Bonus is pressed.
                    dgvOPBonus.Columns.Clear()
                    dgvOPPrice.Columns.Clear()

                    ' A disabled Recalculate button means no pending edits, so only the button
                    ' states and "Re" of the newly selected row are set.
                    If btnOPRecal.Enabled = False Then
                        ' All four boxes blank means the entry has no ratios yet. Only the Bonus
                        ' button is offered, and "Re" is set to 0. Any stored value enables
                        ' Display instead and sets "Re" to 1.
                        If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "" Then
                            btnOptBonus.Enabled = True
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = False
                            .Rows(intSelectedCBOSubInDataTableRow).Item("Re") = 0

                        Else

                            btnOptBonus.Enabled = False
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = True
                            .Rows(intSelectedCBOSubInDataTableRow).Item("Re") = 1

                        End If
                    Else

                        ' An enabled Recalculate button means the previously selected entry
                        ' (strCboOpSub) has unapplied ratios. The user is asked whether to
                        ' recalculate it with the values saved in the strOp* fields before moving
                        ' on.
                        If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "" Then

                            btnOptBonus.Enabled = True

                            ' strCboOpSub is split on "_": part 0 is the SubName and part 1 the
                            ' issue date, which is passed through clsLibrary.formatDate for the
                            ' prompt.
                            strMsgSplit = Split(Trim(strCboOpSub), "_")
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strMsgSplit(0), clsLibrary.formatDate(strMsgSplit(1)))

                            If MsgBox(strMsg, vbYesNo + vbCritical + vbQuestion, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                ' blnClearDGV is True here, so the grids filled for the old entry
                                ' are cleared afterwards and do not show under the new selection.
                                opRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                            End If

                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = False
                            .Rows(intSelectedCBOSubInDataTableRow).Item("Re") = 0

                        Else

                            ' The new entry already has ratios, so Display is offered after the
                            ' pending recalculation for the previous entry is handled.
                            btnOptBonus.Enabled = False

                            strMsgSplit = Split(Trim(strCboOpSub), "_")
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strMsgSplit(0), clsLibrary.formatDate(strMsgSplit(1)))

                            If MsgBox(strMsg, vbYesNo + vbCritical + vbQuestion, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                opRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                            End If

                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = True
                            .Rows(intSelectedCBOSubInDataTableRow).Item("Re") = 1

                        End If
                    End If
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Recalculates the currently selected entry from the live text box values and keeps the grids
    ''' on screen.
    ''' </summary>
    Private Sub btnOPRecal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPRecal.Click

        opRecalculate(txtOptionFrom.Text, txtOptionTo.Text, txtOPAdjExer.Text, txtOPAdjMP.Text, cboSub.Text, False)

    End Sub

    ''' <summary>
    ''' Validates the four ratio strings, saves them in the entry's OptionTempRatioDataTable row,
    ''' then fills both option grids and writes revised values on the rows that belong to strSub.
    ''' Nothing is changed if any check fails.
    ''' </summary>
    Private Sub opRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)

        Dim OptionDataGridRowIndex As Integer

        ' A blank or zero A is rejected first because A is the divisor in B / A below. Each later
        ' check runs only if the earlier ones passed.
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)

        ElseIf strTo = "" Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)

        ElseIf strExerPrice = "" Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)

        ElseIf strMrkPrice = "" Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)

        ElseIf CInt(strFrom) > CInt(strTo) Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)

        Else

            Dim intSelectedCBOSubInDataTableRow As Integer

            With OptionTempRatioDataTable

                ' Uses the same "SubName_IssueDate" match as the combo handler, and falls back to
                ' row 0 when no row matches.
                For I As Integer = 0 To .Rows.Count - 1
                    If strSub = .Rows(I).Item("SubName") & "_" & Format(CDate(.Rows(I).Item("IssueDate")), strDateFormat) Then
                        intSelectedCBOSubInDataTableRow = I
                        Exit For
                    End If
                Next

                With .Rows(intSelectedCBOSubInDataTableRow)
                    .Item("Rfrom") = strFrom
                    .Item("RTo") = strTo
                    .Item("RatioExcercise") = strExerPrice
                    .Item("RatioMP") = strMrkPrice
                End With

            End With


            With dgvOPBonus

                .DataSource = Nothing

                .DataSource = OptionDataTable

                ' Columns 0 to 10 are made read-only. Column 11, which receives the computed bonus
                ' value, stays editable.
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

            ' Sorting is turned off so the grid row indexes used below stay in table order.
            For Each col As DataGridViewColumn In dgvOPBonus.Columns

                col.SortMode = DataGridViewColumnSortMode.NotSortable

            Next


            Dim strMsgSplit1() As String

            strMsgSplit1 = Split(Trim(strSub), "_")

            Dim strOPSubName, strIssueDate, strOPIssueDateWithoutYear, strOPIssueDate As String
            Dim intLastIndexOfSlash, intIssueDateYear As Integer


            strOPSubName = strMsgSplit1(0)
            strIssueDate = strMsgSplit1(1)

            ' Rebuilds the issue date as everything up to and including its last slash followed by
            ' a four-digit year taken from CDate. The date part of strSub must contain a slash.
            intLastIndexOfSlash = strIssueDate.LastIndexOf("/")
            strOPIssueDateWithoutYear = strIssueDate.Substring(0, CByte(intLastIndexOfSlash.ToString) + 1)

            intIssueDateYear = Year(CDate(strIssueDate))

            strOPIssueDate = strOPIssueDateWithoutYear + intIssueDateYear.ToString


            If dgvOPBonus.Rows.Count > 0 Then


                ' Hiding a row in a bound grid requires suspending the CurrencyManager binding
                ' first. Otherwise the grid refuses to hide the current row.
                Dim opBonuscur As CurrencyManager = Me.BindingContext.Item(dgvOPBonus.DataSource)


                For OptionDataGridRowIndex = 0 To opBonuscur.Count - 1

                    With dgvOPBonus.Rows(OptionDataGridRowIndex)

                        ' Only rows whose column 3 equals the SubName and whose column 4 equals
                        ' the rebuilt issue date stay visible.
                        If .Cells(3).Value = strOPSubName And .Cells(4).Value = CDate(strOPIssueDate) Then
                            .Visible = True
                        Else
                            opBonuscur.SuspendBinding()
                            .Visible = False

                        End If

                    End With


                Next

            End If

            For OptionDataGridRowIndex = 0 To dgvOPBonus.Rows.Count - 1

                If dgvOPBonus.Rows(OptionDataGridRowIndex).Visible = True Then

                    ' Revised bonus = column 9 × B / A. For example, 1.5 with A = 2 and B = 3
                    ' gives 1.5 × 1.5 = 2.25, shown as "2.250000". The division is floating point,
                    ' so B / A is not truncated.
                    Dim OPBonusMark As Double = dgvOPBonus.Rows(OptionDataGridRowIndex).Cells(9).Value * (CInt(strTo) / CInt(strFrom))

                    dgvOPBonus.Rows(OptionDataGridRowIndex).Cells(11).Value = OPBonusMark.ToString("N6")

                End If

            Next


            With dgvOPPrice

                .DataSource = Nothing

                ' The price grid is rebound from scratch and filtered by the same name and date
                ' rules as the bonus grid.
                .DataSource = OPtionEXDataTable

                ' Columns 0 to 8 are made read-only. Column 9, which receives the adjusted
                ' exercise price, stays editable.
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True
                .Columns(6).ReadOnly = True
                .Columns(7).ReadOnly = True
                .Columns(8).ReadOnly = True


            End With

            For Each col As DataGridViewColumn In dgvOPPrice.Columns

                col.SortMode = DataGridViewColumnSortMode.NotSortable

            Next


            If dgvOPPrice.Rows.Count > 0 Then


                Dim opExercur As CurrencyManager = Me.BindingContext.Item(dgvOPPrice.DataSource)


                For OptionDataGridRowIndex = 0 To opExercur.Count - 1

                    With dgvOPPrice.Rows(OptionDataGridRowIndex)

                        If .Cells(3).Value = strOPSubName And .Cells(4).Value = CDate(strOPIssueDate) Then
                            .Visible = True
                        Else
                            opExercur.SuspendBinding()
                            .Visible = False

                        End If

                    End With

                Next

            End If

            For OptionDataGridRowIndex = 0 To dgvOPPrice.Rows.Count - 1

                If dgvOPPrice.Rows(OptionDataGridRowIndex).Visible = True Then

                    ' Adjusted exercise price = column 8 × the exercise-price ratio. For example,
                    ' 10 × 0.5 gives 5, shown as "5.0000".
                    Dim OPExerPriceMark As Double = CDec(dgvOPPrice.Rows(OptionDataGridRowIndex).Cells(8).Value) * CDec(strExerPrice)

                    dgvOPPrice.Rows(OptionDataGridRowIndex).Cells(9).Value = OPExerPriceMark.ToString("N4")

                End If

            Next

            ' Marks the entry as recalculated, clears ShareChange and disables Recalculate until a
            ' text box edits the ratios again.
            OptionTempRatioDataTable.Rows(intSelectedCBOSubInDataTableRow).Item("Re") = 1

            ShareChange = False

            btnOPRecal.Enabled = False

            ' Used when recalculation runs for a previously selected entry, so its grids do not
            ' stay visible under the new selection.
            If blnClearDGV = True Then
                dgvOPBonus.Columns.Clear()
                dgvOPPrice.Columns.Clear()
            End If

        End If


    End Sub

    Private Sub btnOPRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPRecal.MouseHover
        Me.ToolTipSplit.SetToolTip(Me.btnOPRecal, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Display hands off to SelectOptionSplit without re-running the ratio checks. The button is
    ''' enabled only when the entry already holds ratios.
    ''' </summary>
    Private Sub btnOPDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPDisplay.Click
        SelectOptionSplit()
    End Sub

    Private Sub btnOPDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPDisplay.MouseHover
        Me.ToolTipSplit.SetToolTip(Me.btnOPDisplay, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    Private Sub txtOptionFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.MouseHover
        Me.ToolTipSplit.SetToolTip(Me.txtOptionFrom, "Please enter existing number of ordinary shares to which per number of options can be converted (""A"")")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Each ratio box passes its new text, the table, the selected entry, ShareChange and the
    ''' Recalculate button to clsRevisedTextChange. This is skipped while the matching blnOp flag is
    ''' False.
    ''' </summary>
    Private Sub txtOptionFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptionFrom.TextChanged
        If blnOpFrom = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionFrom.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub txtOptionTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.MouseHover
        Me.ToolTipSplit.SetToolTip(Me.txtOptionTo, "Please enter revised number of ordinary shares to which per number of options can be converted (""B"")")
        ToolTipSplit.Active = True
    End Sub

    Private Sub txtOptionTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptionTo.TextChanged
        If blnOpTo = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionTo.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub txtOPAdjExer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPAdjExer.TextChanged
        If blnOpExerPrice = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjExer.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub txtOPAdjMP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPAdjMP.TextChanged
        If blnOpMrkPrice = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjMP.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when an entry is selected, and applies the same validation order as opRecalculate,
    ''' using the live text boxes, before calling SelectOptionSplit.
    ''' </summary>
    Private Sub btnOptBonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptBonus.Click
        If Not cboSub.Text = "" Then
            If txtOptionFrom.Text = "" OrElse (IsNumeric(txtOptionFrom.Text) AndAlso CInt(txtOptionFrom.Text) = 0) Then

                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)

            ElseIf txtOptionTo.Text = "" Then

                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)

            ElseIf txtOPAdjExer.Text = "" Then

                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)

            ElseIf txtOPAdjMP.Text = "" Then

                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)

            ElseIf CInt(txtOptionFrom.Text) > CInt(txtOptionTo.Text) Then

                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)

            Else
                SelectOptionSplit()

            End If
        End If

    End Sub

    Private Sub btnOptBonus_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.MouseHover
        Me.ToolTipSplit.SetToolTip(Me.btnOptBonus, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' The grid editing, validation and binding-complete events are all delegated to
    ''' clsRevisedDataGridView. The bonus grid uses the non-price handlers and the price grid uses
    ''' the exercise-price handlers.
    ''' </summary>
    Private Sub dgvOPBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPBonus.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPBonus.DataBindingComplete
        clsRevisedDataGridView.ReviseOptionDataBinding(dgvOPBonus)
    End Sub

    Private Sub dgvOPPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPPrice.CellEndEdit
        clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvOPPrice, e)
    End Sub

    Private Sub dgvOPPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPPrice.DataBindingComplete
        clsRevisedDataGridView.ReviseOPtionExerPriceDataBinding(dgvOPPrice)
    End Sub

    Private Sub dgvOPBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPBonus.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPPrice.CellValidating
        clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvOPPrice, e)
    End Sub

    ''' <summary>
    ''' Opens the help form once as an MDI child of this form's MDI parent. The instance is kept in
    ''' frmShareSplitOp, so later clicks activate it instead of creating another.
    ''' </summary>
    Private Sub OPpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPpicbox.Click
        If frmShareSplitOp Is Nothing Then
            Dim f As New frmShareSplitOpHelp()
            f.MdiParent = Me.MdiParent
            frmShareSplitOp = f
            f.Show()
        Else
            frmShareSplitOp.Activate()
        End If
    End Sub

End Class
