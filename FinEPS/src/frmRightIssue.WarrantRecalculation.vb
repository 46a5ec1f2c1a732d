' Part of the rights issue form that runs the warrant tab. It checks the existing ("A") and
' revised ("B") conversion figures and an adjusted exercise price, then stores them against the
' selected sub in warrantTempRatioDataTable. wrRecalculate binds dgvWRBonus to WarrantDataTable
' and dgvWrExcerPrice to WarrantEXDataTable, shows only that sub's rows dated on or before
' dpIssueDate, and writes scaled values into the one unlocked column of each grid. Text box edits
' are passed to clsRevisedTextChange together with ShareChange and btnWRRecal. Grid edit and
' binding events are handled by clsRevisedDataGridView.
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The checks run in order, and the first one that fails shows its message and returns with
    ''' nothing changed. The order is: A blank, B blank, exercise price blank, A zero, then A
    ''' greater than B. B may therefore equal A but may not be smaller. A zero is rejected because
    ''' strFrom is the divisor in the bonus ratio below.
    ''' </summary>
    Private Sub wrRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        If strFrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf CInt(strFrom) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            ' substoreline holds the index of the warrantTempRatioDataTable row whose SubName
            ' matches strSub. The loop stops at the first match.
            Dim i, substoreline As Integer
            With warrantTempRatioDataTable
                For i = 0 To .Rows.Count - 1
                    If strSub = .Rows(i).Item("SubName") Then
                        substoreline = i
                        Exit For
                    End If
                Next
                ' The raw input strings are stored in the sub's ratio row, and RatioMP is set to 1
                ' on every recalculation.
                With .Rows(substoreline)
                    .Item("Rfrom") = strFrom
                    .Item("Rto") = strTo
                    .Item("RatioExcercise") = strExerPrice
                    .Item("RatioMP") = 1
                End With
            End With
            'Handle Warrant Bonus
            With dgvWRBonus
                ' Setting DataSource to Nothing before assigning it again forces a fresh bind.
                ' That bind raises DataBindingComplete, so ReviseWarrantDataBinding runs each
                ' time.
                .DataSource = Nothing
                .DataSource = WarrantDataTable
                ' Columns 0 to 10 are locked. Column 11, which receives the recalculated value,
                ' stays editable, and its edits go through the CellValidating and CellEndEdit
                ' handlers.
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
            ' Sorting is turned off so the grid keeps the table's order, and row index i lines up
            ' with currency position i in the loop below.
            For Each Col As DataGridViewColumn In dgvWRBonus.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            'delete revise number less than issue date
            If dgvWRBonus.Rows.Count > 0 Then
                ' The CurrencyManager tracks the bound table's position. The loop runs over its
                ' Count, one pass per bound row.
                Dim currency As CurrencyManager = DirectCast(BindingContext(dgvWRBonus.DataSource), CurrencyManager)
                For i = 0 To currency.Count - 1
                    With dgvWRBonus.Rows(i)
                        ' A row stays visible only when column 3 equals the selected sub and the
                        ' date in column 4 is on or before the date parsed from dpIssueDate.Text.
                        If .Cells(3).Value = strSub And .Cells(4).Value <= CDate(dpIssueDate.Text) Then
                            .Visible = True
                        Else
                            ' A bound row that is the currency manager's current row cannot be
                            ' hidden, so binding is suspended before Visible is set to False.
                            currency.SuspendBinding()
                            .Visible = False
                        End If
                    End With
                Next
            End If
            ' Only visible rows are rewritten. Hidden rows keep whatever column 11 already held.
            For i = 0 To dgvWRBonus.Rows.Count - 1
                If dgvWRBonus.Rows(i).Visible = True Then
                    ' Column 11 is column 9 times B / A, shown to six places. For example, 1000 *
                    ' (3 / 2) gives "1,500.000000".
                    dgvWRBonus.Rows(i).Cells(11).Value = CDbl(dgvWRBonus.Rows(i).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
                End If
            Next
            'Handle Warrant Exercise Price
            With dgvWrExcerPrice
                ' The exercise price grid is rebound the same way, which runs
                ' ReviseWarrantExerPriceDataBinding. Columns 0 to 8 are locked, and column 9 is
                ' left for the result.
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
            For Each Col As DataGridViewColumn In dgvWrExcerPrice.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' The same sub and issue date filter is used here as on the bonus grid.
            If dgvWrExcerPrice.Rows.Count > 0 Then
                Dim currency As CurrencyManager = DirectCast(BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
                For i = 0 To currency.Count - 1
                    With dgvWrExcerPrice.Rows(i)
                        If .Cells(3).Value = strSub And .Cells(4).Value <= CDate(dpIssueDate.Text) Then
                            .Visible = True
                        Else
                            currency.SuspendBinding()
                            .Visible = False
                        End If
                    End With
                Next
            End If
            For i = 0 To dgvWrExcerPrice.Rows.Count - 1
                If dgvWrExcerPrice.Rows(i).Visible = True Then
                    ' Column 9 is column 8 times the adjusted exercise price, shown to four
                    ' places. For example, 2 * 1.5 gives "3.0000". Both values are converted with
                    ' CDec before multiplying.
                    dgvWrExcerPrice.Rows(i).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(i).Cells(8).Value) * CDec(strExerPrice)).ToString("N4")
                End If
            Next
            ' Re is set to 1 on the sub's ratio row to record that this sub has been recalculated.
            warrantTempRatioDataTable.Rows(substoreline).Item("Re") = 1
            ' ShareChange is cleared and btnWRRecal is disabled. The TextChanged handlers below
            ' pass both of them to RevisedNonOptionTabTextChange along with the edited value.
            ShareChange = False
            btnWRRecal.Enabled = False
            ' When blnClearDGV is True, both grids lose their columns after the calculation, so
            ' the results are not left on screen.
            If blnClearDGV = True Then
                dgvWRBonus.Columns.Clear()
                dgvWrExcerPrice.Columns.Clear()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The tooltip formula matches the scaling in wrRecalculate, where B is strTo (txtWarrant) and
    ''' A is strFrom (txtWRFrom).
    ''' </summary>
    Private Sub btnWRRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRRecal.MouseHover
        ToolTipRight.SetToolTip(btnWRRecal, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    ''' <summary>
    ''' Unlike Allocate, Display calls SelectWarrantRight without checking any inputs.
    ''' </summary>
    Private Sub btnWRDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWRDisplay.Click
        SelectWarrantRight()
    End Sub

    Private Sub btnWRDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRDisplay.MouseHover
        ToolTipRight.SetToolTip(btnWRDisplay, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtWRFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWRFrom.MouseHover
        ToolTipRight.SetToolTip(txtWRFrom, "Please enter existing number of ordinary shares to which per number of warrants can be converted (""A"")")
        ToolTipRight.Active = True
    End Sub

    ''' <summary>
    ''' The text is forwarded only while blnWrFrom is True. Each of the four text boxes is gated by
    ''' its own flag in the same way.
    ''' </summary>
    Private Sub txtWRFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWRFrom.TextChanged
        If blnWrFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRFrom.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    Private Sub txtWarrant_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrant.MouseHover
        ToolTipRight.SetToolTip(txtWarrant, "Please enter revised number of ordinary shares to which per number of warrants can be converted (""B"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtWarrant_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrant.TextChanged
        If blnWrTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWarrant.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    ''' <summary>
    ''' The exercise price text goes through the same path as A and B. The changed value is reported
    ''' against cboWRSub.Text in warrantTempRatioDataTable.
    ''' </summary>
    Private Sub txtWRExerPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWRExerPrice.TextChanged
        If blnWrExerPrice = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRExerPrice.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    ''' <summary>
    ''' txtERAdjust is gated by blnWrMrkPrice but is otherwise treated like the other three inputs.
    ''' </summary>
    Private Sub txtERAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtERAdjust.TextChanged
        If blnWrMrkPrice = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtERAdjust.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    ''' <summary>
    ''' The checks follow the same order as wrRecalculate, except that A is tested for zero only
    ''' when IsNumeric passes. If no sub is selected, the click does nothing and shows no message.
    ''' </summary>
    Private Sub btnWRAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWRAllocate.Click

        If cboWRSub.Text <> "" Then
            If txtWRFrom.Text = "" OrElse (IsNumeric(txtWRFrom.Text) AndAlso CInt(txtWRFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtWarrant.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtWRExerPrice.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf CInt(txtWRFrom.Text) > CInt(txtWarrant.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                SelectWarrantRight()
            End If
        End If
    End Sub

    Private Sub btnWRAllocate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRAllocate.MouseHover
        ToolTipRight.SetToolTip(btnWRAllocate, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    ''' <summary>
    ''' Cell edits and validation for both grids are handled by clsRevisedDataGridView. The bonus
    ''' grid uses the non-price routines and the exercise grid uses the exercise price routines.
    ''' </summary>
    Private Sub dgvWRBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWRBonus.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvWRBonus, e)
    End Sub

    Private Sub dgvWRBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvWRBonus.DataBindingComplete
        clsRevisedDataGridView.ReviseWarrantDataBinding(dgvWRBonus)
    End Sub

    Private Sub dgvWrExcerPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWrExcerPrice.CellEndEdit
        clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvWrExcerPrice, e)
    End Sub

    Private Sub dgvWrExcerPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvWrExcerPrice.DataBindingComplete
        clsRevisedDataGridView.ReviseWarrantExerPriceDataBinding(dgvWrExcerPrice)
    End Sub

    Private Sub dgvWRBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvWRBonus.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvWRBonus, e)
    End Sub

    Private Sub dgvWrExcerPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvWrExcerPrice.CellValidating
        clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvWrExcerPrice, e)
    End Sub

    ''' <summary>
    ''' Only one help form is kept, held in EPSLibrary.frmRightWr. The first click creates it as a
    ''' child of this form's MDI parent, and later clicks bring the existing instance forward.
    ''' </summary>
    Private Sub wrpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles wrpicbox.Click

        If EPSLibrary.frmRightWr Is Nothing Then
            Dim FCAdd As New frmRightWrHelp
            FCAdd.MdiParent = Me.MdiParent
            EPSLibrary.frmRightWr = FCAdd
            FCAdd.Show()
        Else
            EPSLibrary.frmRightWr.Activate()
        End If

    End Sub

End Class
