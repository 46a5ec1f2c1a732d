' Runs the warrant tab of the bonus-issue form. Each subsidiary in cboWRSub has a row in
' warrantTempRatioDataTable that holds its ratio entries A and B, an exercise price entry and a
' market price entry, and these fill four text boxes. WRRecalculate checks the entries and writes
' them back to that row. It then rebinds two grids to WarrantDataTable and WarrantEXDataTable,
' hides rows for other subsidiaries or later dates, and fills the computed columns. The row's "Re"
' field and the enabled states of the Allocate, Recalculate and Display buttons track whether the
' selected subsidiary has entries.
Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only while blnCboWrSub is True. It finds the row whose SubName matches the combo text;
    ''' when no name matches, FindRowIndex keeps its default 0, so row 0 is loaded.
    ''' </summary>
    Private Sub cboWRSub_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWRSub.SelectedIndexChanged
        Dim i As Short
        Dim FindRowIndex As Short
        Dim strMessage As String
        Dim strMessage1 As String
        If blnCboWrSub = True Then
            With warrantTempRatioDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To (.Rows.Count - 1)
                        If cboWRSub.Text = .Rows(i)("SubName") Then
                            FindRowIndex = i
                            Exit For
                        End If
                    Next
                    ' Setting SelectedValue to the row's SubID keeps the combo's value member in
                    ' step with the matched row.
                    cboWRSub.SelectedValue = .Rows(FindRowIndex)("SubID")
                    ' Each guard flag is cleared while its box is filled, so the TextChanged
                    ' handlers skip clsRevisedTextChange for values loaded from the table; the
                    ' flag is then set back so user edits are handled.
                    blnWrFrom = False
                    txtWRFrom.Text = .Rows(FindRowIndex)("Rfrom")
                    blnWrFrom = True
                    blnWrTo = False
                    txtWarrant.Text = .Rows(FindRowIndex)("Rto")
                    blnWrTo = True
                    blnWrExerPrice = False
                    txtWRExerPrice.Text = .Rows(FindRowIndex)("RatioExcercise")
                    blnWrExerPrice = True
                    blnWrMrkPrice = False
                    txtERAdjust.Text = .Rows(FindRowIndex)("RatioMP")
                    blnWrMrkPrice = True
                    ' Both grids are emptied so results for the previously selected subsidiary are
                    ' not left on screen.
                    dgvWRBonus.Columns.Clear()
                    dgvWrExcerPrice.Columns.Clear()

                    If btnWRRecal.Enabled = False Then
                        ' All four boxes blank means the subsidiary has no entries: only Allocate
                        ' is enabled and Re becomes 0. Any filled box enables Display instead and
                        ' sets Re to 1.
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then
                            btnWRAllocate.Enabled = True
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False
                            .Rows(FindRowIndex)("Re") = 0
                        Else
                            btnWRAllocate.Enabled = False
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(FindRowIndex)("Re") = 1
                        End If
                    Else
                        ' btnWRRecal is still enabled on entry. The offered recalculation uses
                        ' strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice and strCboWrSub, not
                        ' the text boxes, which by now hold the newly selected row's values.
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then
                            btnWRAllocate.Enabled = True
                            strMessage = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                ' Passing True makes WRRecalculate clear both grids once it has
                                ' computed, so the new subsidiary's view still starts empty.
                                WRRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False
                            .Rows(FindRowIndex)("Re") = 0
                        Else
                            btnWRAllocate.Enabled = False
                            strMessage1 = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strMessage1, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                WRRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(FindRowIndex)("Re") = 1
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Recalculates from what is in the text boxes now, and leaves the grids showing the result
    ''' because blnClearDGV is False.
    ''' </summary>
    Private Sub btnWRRecal_Click(sender As Object, e As EventArgs) Handles btnWRRecal.Click
        WRRecalculate(txtWRFrom.Text, txtWarrant.Text, txtWRExerPrice.Text, txtERAdjust.Text, cboWRSub.Text, False)
    End Sub
    ''' <summary>
    ''' Checks run in order: the four entries must be non-blank and A not 0, then A must not exceed
    ''' B. CInt throws on text that is not numeric.
    ''' </summary>
    Private Sub WRRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        ' shtColIndex serves both as the search index into the ratio table and as the grid row
        ' counter in the loops below.
        Dim shtColIndex As Integer
        Dim FindRowIndex As Integer
        If strFrom = "" OrElse CInt(strFrom) = 0 Then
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
            ' The accepted entries are stored back in the subsidiary's row, so choosing it again
            ' in cboWRSub reloads them into the boxes.
            With warrantTempRatioDataTable
                For shtColIndex = 0 To (.Rows.Count - 1)
                    If strSub = .Rows(shtColIndex)("SubName") Then
                        FindRowIndex = shtColIndex
                        Exit For
                    End If
                Next
                With .Rows(FindRowIndex)
                    .Item("Rfrom") = strFrom
                    .Item("Rto") = strTo
                    .Item("RatioExcercise") = strExerPrice
                    .Item("RatioMP") = strMrkPrice
                End With
            End With
            With dgvWRBonus
                ' Resetting DataSource to Nothing before reassigning it makes the grid bind again,
                ' which raises DataBindingComplete so ReviseWarrantDataBinding runs on the new
                ' columns.
                .DataSource = Nothing
                .DataSource = WarrantDataTable
                ' Columns 0 to 10 are locked; column 11, which is filled below, is not locked
                ' here.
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
            ' With sorting off, the grid keeps the row order of WarrantDataTable, which the
            ' index-based loops below walk through.
            For Each col As DataGridViewColumn In dgvWRBonus.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            If dgvWRBonus.Rows.Count > 0 Then
                Dim cm As CurrencyManager
                cm = DirectCast(Me.BindingContext(dgvWRBonus.DataSource), CurrencyManager)
                ' A row stays visible only if column 3 equals strSub and the date in column 4 is
                ' on or before dpIssueDate. SuspendBinding comes before hiding a row because a
                ' DataGridView row at the currency manager's current position cannot be made
                ' invisible while binding is active.
                For shtColIndex = 0 To cm.Count - 1
                    Dim row As DataGridViewRow = dgvWRBonus.Rows(shtColIndex)
                    If row.Cells(3).Value = strSub And row.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        row.Visible = True
                    Else
                        cm.SuspendBinding()
                        row.Visible = False
                    End If
                Next shtColIndex
            End If
            For shtColIndex = 0 To dgvWRBonus.Rows.Count - 1
                If dgvWRBonus.Rows(shtColIndex).Visible = True Then
                    ' Column 11 = column 9 × B / A, shown with six decimals. For example, 1,000
                    ' with A = 2 and B = 3 gives 1,500.000000. The / operator divides as Double,
                    ' so B / A is not truncated to an integer.
                    dgvWRBonus.Rows(shtColIndex).Cells(11).Value = CDbl(dgvWRBonus.Rows(shtColIndex).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
                End If
            Next shtColIndex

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
            For Each col As DataGridViewColumn In dgvWrExcerPrice.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Same filter as the first grid: subsidiary in column 3, and a column 4 date no later
            ' than the issue date.
            If dgvWrExcerPrice.Rows.Count > 0 Then
                Dim cm As CurrencyManager
                cm = DirectCast(Me.BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
                For shtColIndex = 0 To cm.Count - 1
                    Dim row As DataGridViewRow = dgvWrExcerPrice.Rows(shtColIndex)
                    If row.Cells(3).Value = strSub And row.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        row.Visible = True
                    Else
                        cm.SuspendBinding()
                        row.Visible = False
                    End If
                Next
            End If
            For shtColIndex = 0 To dgvWrExcerPrice.Rows.Count - 1
                If dgvWrExcerPrice.Rows(shtColIndex).Visible = True Then
                    ' Column 9 = column 8 × the exercise-price entry, multiplied as Decimal and
                    ' shown with four decimals. For example, 1.25 with an entry of 0.8 gives
                    ' 1.0000.
                    dgvWrExcerPrice.Rows(shtColIndex).Cells(9).Value = CDbl(Decimal.Multiply(CDec(dgvWrExcerPrice.Rows(shtColIndex).Cells(8).Value), CDec(strExerPrice))).ToString("N4")
                End If
            Next shtColIndex
            ' Marks the subsidiary's row as recalculated and resets ShareChange, which the text
            ' box handlers pass to clsRevisedTextChange.
            warrantTempRatioDataTable.Rows(FindRowIndex)("Re") = 1
            ShareChange = False
            btnWRRecal.Enabled = False
            ' When called from a subsidiary change, the grids are emptied only after the computed
            ' cells have been written.
            If blnClearDGV = True Then
                dgvWRBonus.Columns.Clear()
                dgvWrExcerPrice.Columns.Clear()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The tooltip describes the scaling WRRecalculate applies to column 9: the existing ratio
    ''' times B / A.
    ''' </summary>
    Private Sub btnWRRecal_MouseHover(sender As Object, e As EventArgs) Handles btnWRRecal.MouseHover
        ToolTipBonus.SetToolTip(btnWRRecal, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    ''' <summary>
    ''' Display calls SelectWarrantBonus directly, with no checks on the four entries.
    ''' </summary>
    Private Sub btnWRDisplay_Click(sender As Object, e As EventArgs) Handles btnWRDisplay.Click
        SelectWarrantBonus()
    End Sub

    Private Sub txtWRFrom_MouseHover(sender As Object, e As EventArgs) Handles txtWRFrom.MouseHover
        ToolTipBonus.SetToolTip(txtWRFrom, "Please enter existing number of ordinary shares to which per number of warrants can be converted (''A'')")
        ToolTipBonus.Active = True
    End Sub

    Private Sub txtWRFrom_TextChanged(sender As Object, e As EventArgs) Handles txtWRFrom.TextChanged
        ' Skipped while blnWrFrom is False, that is, while cboWRSub_SelectedIndexChanged is
        ' loading the box from the table. Otherwise the new text, the subsidiary name, ShareChange
        ' and btnWRRecal are passed to clsRevisedTextChange.
        If blnWrFrom = True Then clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRFrom.Text, ShareChange, btnWRRecal)
    End Sub

    Private Sub txtWarrant_MouseHover(sender As Object, e As EventArgs) Handles txtWarrant.MouseHover
        ToolTipBonus.SetToolTip(txtWarrant, "Please enter revised number of ordinary shares to which per number of warrants can be converted (''B'')")
        ToolTipBonus.Active = True
    End Sub

    Private Sub txtWarrant_TextChanged(sender As Object, e As EventArgs) Handles txtWarrant.TextChanged
        ' Same guard pattern as the A box, using blnWrTo.
        If blnWrTo = True Then clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWarrant.Text, ShareChange, btnWRRecal)
    End Sub

    Private Sub txtWRExerPrice_TextChanged(sender As Object, e As EventArgs) Handles txtWRExerPrice.TextChanged
        ' Same guard pattern, using blnWrExerPrice.
        If blnWrExerPrice = True Then clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRExerPrice.Text, ShareChange, btnWRRecal)
    End Sub

    Private Sub txtERAdjust_TextChanged(sender As Object, e As EventArgs) Handles txtERAdjust.TextChanged
        ' Same guard pattern, using blnWrMrkPrice.
        If blnWrMrkPrice = True Then clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtERAdjust.Text, ShareChange, btnWRRecal)
    End Sub

    ''' <summary>
    ''' Does nothing when no subsidiary is chosen. In insert mode the four boxes must be filled and
    ''' A must not exceed B before SelectWarrantBonus runs. In update mode it runs with no checks,
    ''' and in any other mode nothing happens.
    ''' </summary>
    Private Sub btnWRAllocate_Click(sender As Object, e As EventArgs) Handles btnWRAllocate.Click
        If cboWRSub.Text <> "" Then
            If gintMode = EPSLibrary.FormMode.md_Insert Then
                If txtWRFrom.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ElseIf txtWarrant.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ElseIf txtWRExerPrice.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ElseIf txtERAdjust.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ElseIf CInt(txtWRFrom.Text) > CInt(txtWarrant.Text) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Else
                    SelectWarrantBonus()
                End If
            ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
                SelectWarrantBonus()
            End If
        End If
    End Sub

    Private Sub btnWRAllocate_MouseHover(sender As Object, e As EventArgs) Handles btnWRAllocate.MouseHover
        ToolTipBonus.SetToolTip(btnWRAllocate, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    Private Sub dgvWRBonus_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWRBonus.CellEndEdit
        ' Cell editing and validation for both grids go to clsRevisedDataGridView: the non-price
        ' routines handle dgvWRBonus and the exercise-price routines handle dgvWrExcerPrice.
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvWRBonus, e)
    End Sub

    Private Sub dgvWRBonus_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvWRBonus.DataBindingComplete
        ' Raised by each rebind in WRRecalculate, after the DataSource is reassigned.
        clsRevisedDataGridView.ReviseWarrantDataBinding(dgvWRBonus)
    End Sub

    Private Sub dgvWrExcerPrice_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWrExcerPrice.CellEndEdit
        clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvWrExcerPrice, e)
    End Sub

    Private Sub dgvWrExcerPrice_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvWrExcerPrice.DataBindingComplete
        ' Raised when WRRecalculate rebinds dgvWrExcerPrice to WarrantEXDataTable.
        clsRevisedDataGridView.ReviseWarrantExerPriceDataBinding(dgvWrExcerPrice)
    End Sub

    Private Sub dgvWRBonus_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvWRBonus.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvWRBonus, e)
    End Sub

    Private Sub dgvWrExcerPrice_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvWrExcerPrice.CellValidating
        clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvWrExcerPrice, e)
    End Sub

    Private Sub wrpicbox_Click(sender As Object, e As EventArgs) Handles wrpicbox.Click
        ' Keeps one help window. The first click creates it as a child of this form's MDI parent
        ' and stores it in frmBonusWr; later clicks bring that same instance to the front.
        If frmBonusWr Is Nothing Then
            Dim frmHelp As New frmBonusIssueWRHelp
            frmHelp.MdiParent = Me.MdiParent
            frmBonusWr = frmHelp
            frmHelp.Show()
        Else
            frmBonusWr.Activate()
        End If
    End Sub
End Class
