' Runs the option and warrant tabs of the rights-issue form. Option text boxes pass each edit,
' with the cboSub entry, to a shared helper only while their guard flag is set. The option grids
' hand editing, validation and binding to clsRevisedDataGridView. On the warrant tab, WarrantRight
' first revises the two warrant tables by issue date. SelectWarrantRight then stores the entered
' ratio in the temp ratio row for the cboWRSub entry, shows only that entry's grid rows and fills
' their derived columns. cboWRSub_Enter snapshots the current values so that SelectedIndexChanged
' can offer to recalculate the entry being left.
Imports LorviRix
Imports VB = Microsoft.VisualBasic

Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

#Region "Option Tab"

    Private Sub txtOptionFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.TextChanged

        ' The helper gets the temp ratio table, the current cboSub entry, the new text,
        ' ShareChange and btnOPRecal; clearing blnOpFrom lets code fill the box without calling
        ' it.
        If blnOpFrom Then
            Call clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionFrom.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub txtOptionTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.MouseHover
        ' "B" is the revised share count used by the btnOptBonus formula, existing ratio * B / A,
        ' where A is the current count in txtOptionFrom.
        ToolTipRight.SetToolTip(txtOptionTo, "Please enter revised number of ordinary shares to which per number of options can be converted (""B"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtOptionTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.TextChanged
        If blnOpTo Then
            Call clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionTo.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub txtOPAdjExer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOPAdjExer.TextChanged
        If blnOpExerPrice Then
            Call clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjExer.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub txtOPAdjMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOPAdjMP.TextChanged
        If blnOpMrkPrice Then
            Call clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjMP.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub btnOptBonus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.Click
        ' Nothing happens until a cboSub entry is chosen; the checks then run in order and show
        ' only the first failing message.
        If cboSub.Text <> "" Then
            ' IsNumeric is tested before CInt so a non-numeric current count is not converted
            ' here; a blank box or a value of 0 are both rejected.
            If txtOptionFrom.Text = "" OrElse (IsNumeric(txtOptionFrom.Text) AndAlso CInt(txtOptionFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtOptionTo.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtOPAdjExer.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf CInt(txtOptionFrom.Text) > CInt(txtOptionTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            Else
                Call SelectOptionRight()
            End If
        End If
    End Sub

    Private Sub btnOptBonus_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.MouseHover
        ToolTipRight.SetToolTip(btnOptBonus, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    ''' <summary>
    ''' These grid handlers only delegate; the bonus grid uses the non-price helpers and the price
    ''' grid uses the exercise-price helpers.
    ''' </summary>
    Private Sub dgvOPBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPBonus.CellEndEdit
        Call clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPBonus.DataBindingComplete
        Call clsRevisedDataGridView.ReviseOptionDataBinding(dgvOPBonus)
    End Sub

    Private Sub dgvOPPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPPrice.CellEndEdit
        Call clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvOPPrice, e)
    End Sub

    Private Sub dgvOPPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPPrice.DataBindingComplete
        Call clsRevisedDataGridView.ReviseOPtionExerPriceDataBinding(dgvOPPrice)
    End Sub

    Private Sub dgvOPBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPBonus.CellValidating
        Call clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPPrice.CellValidating
        Call clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvOPPrice, e)
    End Sub

    Private Sub OPpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPpicbox.Click
        ' EPSLibrary.frmRightOp holds one shared help window; when it is already set, that window
        ' is brought forward instead of a second one being opened.
        If EPSLibrary.frmRightOp Is Nothing Then
            Dim frm As New frmRightOpHelp

            frm.MdiParent = Me.MdiParent
            EPSLibrary.frmRightOp = frm
            frm.Show()
        Else
            EPSLibrary.frmRightOp.Activate()
        End If

    End Sub

#End Region

#Region "Warrant Tab"
    Private Sub WarrantRight()

        ' Both tables are replaced by the versions returned for the issue date text, so later
        ' binding uses the revised rows.
        WarrantDataTable = clsRevise.reviseWarrantDataTable(WarrantDataTable, dpIssueDate.Text)
        WarrantEXDataTable = clsRevise.reviseWarrantExcersicePriceTable(WarrantEXDataTable, dpIssueDate.Text)

        ' With no warrant rows there is nothing to allocate, so the ratio inputs and the allocate
        ' button are disabled; with no exercise-price rows the price inputs are disabled.
        If WarrantDataTable.Rows.Count = 0 Then
            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False
        End If

        If WarrantEXDataTable.Rows.Count = 0 Then
            txtERAdjust.Enabled = False
            txtWRExerPrice.Enabled = False

        End If

    End Sub

    Private Sub SelectWarrantRight()
        Dim i As Short
        Dim subIndex As Short
        ' Finds the temp ratio row whose SubName matches cboWRSub; if none matches, subIndex stays
        ' 0 and the first row is used.
        For i = 0 To warrantTempRatioDataTable.Rows.Count - 1
            With warrantTempRatioDataTable
                If cboWRSub.Text = .Rows(i).Item("SubName") Then
                    subIndex = i
                    Exit For
                End If
            End With
        Next

        With warrantTempRatioDataTable.Rows(subIndex)
            ' Only blank columns are filled, so values already stored for this entry are kept;
            ' RatioMP defaults to 1 when blank.
            If .Item("Rfrom") = "" Then
                .Item("Rfrom") = txtWRFrom.Text
            End If
            If .Item("Rto") = "" Then
                .Item("Rto") = txtWarrant.Text
            End If
            If .Item("RatioExcercise") = "" Then
                .Item("RatioExcercise") = txtWRExerPrice.Text
            End If
            If .Item("RatioMP") = "" Then
                .Item("RatioMP") = 1
            End If
        End With

        With dgvWRBonus
            .DataSource = Nothing
            .DataSource = WarrantDataTable
            ' Columns 0 to 10 are read-only, leaving column 11, the revised ratio, as the editable
            ' column.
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

        Dim bndcol As DataGridViewColumn

        For Each bndcol In dgvWRBonus.Columns

            ' Sorting is turned off for every column of the bonus grid.
            bndcol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvWRBonus.Rows.Count > 0 Then
            ' The CurrencyManager supplies the row count; binding is suspended before hiding a row
            ' because the grid cannot hide the row at the current binding position while binding
            ' is active.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvWRBonus.DataSource), CurrencyManager)
            Dim dgvRow As DataGridViewRow
            Dim i2 As Integer

            For i2 = 0 To cm.Count - 1
                dgvRow = dgvWRBonus.Rows(i2)
                ' A row stays visible only when column 3 equals the cboWRSub text and the date in
                ' column 4 is on or before the issue date.
                If dgvRow.Cells(3).Value = cboWRSub.Text And dgvRow.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    dgvRow.Visible = True
                Else
                    cm.SuspendBinding()
                    dgvRow.Visible = False
                End If
            Next
        End If

        Dim j As Short

        For j = 0 To dgvWRBonus.Rows.Count - 1
            If dgvWRBonus.Rows(j).Visible Then
                ' Blank derived cells are filled only on visible rows; column 10 copies column 8.
                If dgvWRBonus.Rows(j).Cells(10).Value Is DBNull.Value Then
                    dgvWRBonus.Rows(j).Cells(10).Value = dgvWRBonus.Rows(j).Cells(8).Value
                End If

                If dgvWRBonus.Rows(j).Cells(11).Value Is DBNull.Value Then
                    ' Revised ratio = column 9 * to / from; for example 1.5 * 3 / 2 = 2.25, stored
                    ' as "2.250000".
                    dgvWRBonus.Rows(j).Cells(11).Value = CDbl(dgvWRBonus.Rows(j).Cells(9).Value * (CInt(txtWarrant.Text) / CInt(txtWRFrom.Text))).ToString("N6")
                End If
            End If
        Next

        'Warrant Exercise Price

        With dgvWrExcerPrice
            .DataSource = Nothing
            .DataSource = WarrantEXDataTable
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

        ' The same read-only, no-sorting and visibility rules are applied to the exercise-price
        ' grid, here with columns 0 to 8 read-only.
        For Each bndcol In dgvWrExcerPrice.Columns

            bndcol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvWrExcerPrice.Rows.Count > 0 Then
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
            Dim dgvRow As DataGridViewRow
            Dim i2 As Integer

            For i2 = 0 To cm.Count - 1
                dgvRow = dgvWrExcerPrice.Rows(i2)
                If dgvRow.Cells(3).Value = cboWRSub.Text And dgvRow.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    dgvRow.Visible = True
                Else
                    cm.SuspendBinding()
                    dgvRow.Visible = False
                End If
            Next
        End If

        For j = 0 To dgvWrExcerPrice.Rows.Count - 1
            If dgvWrExcerPrice.Rows(j).Visible Then
                If dgvWrExcerPrice.Rows(j).Cells(9).Value Is DBNull.Value Then
                    ' A blank adjusted price becomes column 8 times the entered exercise price,
                    ' for example 0.8 * 1.25 = "1.0000"; an existing value is only reformatted to
                    ' four decimals.
                    dgvWrExcerPrice.Rows(j).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(j).Cells(8).Value) * CDec(txtWRExerPrice.Text)).ToString("N4")
                Else

                    dgvWrExcerPrice.Rows(j).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(j).Cells(9).Value)).ToString("N4")
                End If
            End If
        Next

        ' Allocation is done for this entry, so the button is disabled and Re is set to 1 in its
        ' temp ratio row.
        btnWRAllocate.Enabled = False

        warrantTempRatioDataTable.Rows(subIndex).Item("Re") = 1

    End Sub

    Private Sub cboWRSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWRSub.Enter
        ' These snapshots hold the values of the entry being left, because SelectedIndexChanged
        ' overwrites the boxes before it can offer a recalculation.
        strCboWrSub = cboWRSub.Text
        strWrFrom = txtWRFrom.Text
        strWrTo = txtWarrant.Text
        strWrExerPrice = txtWRExerPrice.Text
        strWrMrkPrice = txtERAdjust.Text
    End Sub

    Private Sub cboWRSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWRSub.SelectedIndexChanged
        Dim subIndex As Short
        ' blnCboWrSub lets code change the selection without running this reload.
        If blnCboWrSub Then
            With warrantTempRatioDataTable

                If .Rows.Count > 0 Then

                    Dim i As Short
                    For i = 0 To .Rows.Count - 1
                        If cboWRSub.Text = .Rows(i).Item("SubName") Then
                            subIndex = i
                            Exit For
                        End If
                    Next

                    ' SelectedValue is set to the matched row's SubID, so the bound value follows
                    ' the text match.
                    cboWRSub.SelectedValue = .Rows(subIndex).Item("SubID")

                    ' Each guard flag is cleared while its box is filled from the stored row and
                    ' then set again. This lets code that checks these flags tell these fills
                    ' apart from user edits.
                    blnWrFrom = False
                    txtWRFrom.Text = .Rows(subIndex).Item("Rfrom")
                    blnWrFrom = True
                    blnWrTo = False
                    txtWarrant.Text = .Rows(subIndex).Item("Rto")
                    blnWrTo = True
                    blnWrExerPrice = False
                    txtWRExerPrice.Text = .Rows(subIndex).Item("RatioExcercise")
                    blnWrExerPrice = True
                    blnWrMrkPrice = False
                    txtERAdjust.Text = .Rows(subIndex).Item("RatioMP")
                    blnWrMrkPrice = True

                    ' Both grids lose their columns, so stale columns are not shown for the new
                    ' entry before the grids are bound again.
                    dgvWRBonus.Columns.Clear()
                    dgvWrExcerPrice.Columns.Clear()

                    Dim strYesNo, strYesNo2 As String

                    ' When btnWRRecal is disabled, the buttons and Re depend only on whether the
                    ' stored ratio fields are all blank. Blank fields allow a fresh allocation
                    ' with Re 0; otherwise only display is offered, with Re 1.
                    If Not btnWRRecal.Enabled Then


                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" Then
                            btnWRAllocate.Enabled = True
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False

                            .Rows(subIndex).Item("Re") = 0


                        Else
                            btnWRAllocate.Enabled = False
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(subIndex).Item("Re") = 1
                        End If


                    Else


                        ' When btnWRRecal is enabled, the user is first asked whether to
                        ' recalculate the entry being left, using the Enter snapshots. After that
                        ' the buttons and Re are set by the same blank test.
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" Then
                            btnWRAllocate.Enabled = True
                            strYesNo = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strYesNo, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                Call wrRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False
                            .Rows(subIndex).Item("Re") = 0
                        Else
                            btnWRAllocate.Enabled = False
                            strYesNo2 = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strYesNo2, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                Call wrRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(subIndex).Item("Re") = 1
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub btnWRRecal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRRecal.Click
        ' Recalculates with the current box values and the cboWRSub text, passing False where the
        ' selection-change path passes True.
        Call wrRecalculate(txtWRFrom.Text, txtWarrant.Text, txtWRExerPrice.Text, txtERAdjust.Text, cboWRSub.Text, False)
    End Sub

#End Region

End Class
