' Stock options tab of the reverse form, plus one warrant-tab helper. Picking a subscription in
' cboSub copies its stored ratios from OptionTempRatioDataTable into four text boxes. A guard flag
' around each copy keeps the TextChanged handlers quiet while this happens. OPRecalculate writes
' those ratios back to the same row. It then binds the option and exercise-price tables to two
' grids, hides rows that belong to other subscriptions, and fills in the revised bonus and
' exercise price. The row's "Re" column records whether a calculation was made, and the combo
' handler uses it together with btnOPRecal to decide which buttons to enable.
Imports LorviRix

Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '   Global Variable.
    '--------------------------------------------------------------------------------

    'Make Sure Changes In Share Tab

    'Stocks Options Tab

    'Warrants Tab

    'For reset the textbox (Ordinary Shares) when user selected from combo subsctiption.

    'Stocks Options Tab
    Private Sub cboSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.SelectedIndexChanged

        Dim intCount As Short
        Dim strOptRecal As String
        Dim dtOption As DataTable

        Dim aryOPYesNo() As String

        ' blnCboSub gates the whole handler, so selection changes made while it is False do
        ' nothing.
        If Me.blnCboSub = True Then

            dtOption = OptionTempRatioDataTable

            If dtOption.Rows.Count > 0 Then

                For intIndex As Short = 0 To dtOption.Rows.Count - 1
                    ' Rows are matched on the combo text "SubName_IssueDate", with the date
                    ' formatted by strDateFormat. If no row matches, intCount stays 0 and the
                    ' first row's values are loaded.
                    If cboSub.Text = dtOption.Rows(intIndex)("SubName") & "_" & Format(CDate(dtOption.Rows(intIndex)("IssueDate")), strDateFormat) Then

                        intCount = intIndex
                        Exit For

                    End If

                Next

                'Increases subsctiription name will alink with tree.
                cboSub.SelectedValue = dtOption.Rows(intCount)("SubID")
                cboSub.SelectedValue = dtOption.Rows(intCount)("IssueDate")

                '/Set The Textbox Value When User Seleted Combo Subsctiption.
                Me.blnOpFrom = False
                ' Each guard flag is set False before its text box is filled, so the matching
                ' TextChanged handler does not report the change back through
                ' clsRevisedTextChange. It is set True again right after.
                txtOptionFrom.Text = CStr(dtOption.Rows(intCount)("Rfrom"))
                Me.blnOpFrom = True

                Me.blnOpTo = False
                txtOptionTo.Text = CStr(dtOption.Rows(intCount)("Rto"))
                Me.blnOpTo = True

                Me.blnOpExerPrice = False
                txtOPAdjExer.Text = CStr(dtOption.Rows(intCount)("RatioExcercise"))
                Me.blnOpExerPrice = True

                Me.blnOpMrkPrice = False
                txtOPAdjMP.Text = CStr(dtOption.Rows(intCount)("RatioMP"))
                Me.blnOpMrkPrice = True

                'clear column when user clear options
                dgvOPBonus.Columns.Clear()
                ' Clearing the columns empties both grids, so results for the previous
                ' subscription are not shown against the new one.
                dgvOPPrice.Columns.Clear()

                'Reverse SP
                If Me.btnOPRecal.Enabled = False Then

                    'No data and no calculated
                    If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "" Then
                        ' btnOPRecal disabled means no edits are pending. "Re" is set to 1 when
                        ' stored ratios exist and to 0 when all four boxes are empty.
                        Me.btnOptBonus.Enabled = True

                        Me.btnOPRecal.Enabled = False
                        Me.btnOPDisplay.Enabled = False
                        dtOption.Rows(intCount)("Re") = 0
                    Else
                        Me.btnOptBonus.Enabled = False

                        Me.btnOPRecal.Enabled = False
                        Me.btnOPDisplay.Enabled = True
                        dtOption.Rows(intCount)("Re") = 1
                    End If
                Else
                    'No data and no calculated
                    If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "" Then
                        ' Here btnOPRecal is still enabled, meaning edits are pending. The user is
                        ' asked whether to recalculate before the button state is reset.
                        Me.btnOptBonus.Enabled = True

                        'check the month
                        aryOPYesNo = Split(Trim(strCboOpSub), "_")

                        'msg
                        strOptRecal = clsYesNo.strClsYesNoRecalculateRevised(aryOPYesNo(0), clsLibrary.formatDate(aryOPYesNo(1)))
                        ' aryOPYesNo(0) is the text before the first underscore of strCboOpSub and
                        ' aryOPYesNo(1) the text after it, so strCboOpSub must have the form
                        ' name_date.
                        If MsgBox(strOptRecal, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                            ' The recalculation uses the form fields strOpFrom, strOpTo,
                            ' strOpExerPrice, strOpMrkPrice and strCboOpSub, not the text boxes,
                            ' which already hold the newly selected row. Passing True clears the
                            ' grids afterwards.
                            OPRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                        End If
                        Me.btnOPRecal.Enabled = False
                        Me.btnOPDisplay.Enabled = False
                        dtOption.Rows(intCount)("Re") = 0
                    Else
                        Me.btnOptBonus.Enabled = False

                        'check the month
                        aryOPYesNo = Split(Trim(strCboOpSub), "_")

                        'msg
                        strOptRecal = clsYesNo.strClsYesNoRecalculateRevised(aryOPYesNo(0), clsLibrary.formatDate(aryOPYesNo(1)))
                        If MsgBox(strOptRecal, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                            OPRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                        End If

                        Me.btnOPRecal.Enabled = False
                        Me.btnOPDisplay.Enabled = True
                        dtOption.Rows(intCount)("Re") = 1
                    End If

                End If

            End If
            ' Only the local reference is dropped; OptionTempRatioDataTable itself keeps its rows
            ' and updated "Re" values.
            dtOption = Nothing

        Else
            'do nothing
        End If

    End Sub

    Private Sub btnOPRecal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPRecal.Click

        ' A manual recalculation takes the current text box values and keeps the grids filled so
        ' the user can see the results.
        Call OPRecalculate(txtOptionFrom.Text, txtOptionTo.Text, txtOPAdjExer.Text, txtOPAdjMP.Text, cboSub.Text, False)

    End Sub

    ''' <summary>
    ''' Validation runs in order and stops at the first failure with one message. From must be
    ''' non-empty. To must be non-empty and non-zero, because it is the divisor of the bonus ratio.
    ''' The exercise and market-price ratios must be non-empty, and From must not exceed To. CInt on
    ''' non-numeric text throws.
    ''' </summary>
    Private Sub OPRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)

        'To do Stock Option Calculation.

        Dim lIndex As Integer

        'validation
        If strFrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf strTo = "" OrElse CInt(strTo) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf strMrkPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        Else

            'search record link with combobox
            With OptionTempRatioDataTable

                ' This uses the same "SubName_IssueDate" match as the combo handler. lIndex stays
                ' 0 when nothing matches, so the first row would be updated.
                For intindex As Integer = 0 To .Rows.Count - 1

                    If strSub = .Rows(intindex)("SubName") & "_" & Format(CDate(.Rows(intindex)("IssueDate")), strDateFormat) Then
                        lIndex = intindex
                        Exit For
                    End If

                Next

                ' The validated ratios are stored as strings in the temporary row, and the combo
                ' handler later reads them back into the text boxes.
                With .Rows(lIndex)

                    .Item("Rfrom") = strFrom
                    .Item("RTo") = strTo
                    .Item("RatioExcercise") = strExerPrice
                    .Item("RatioMP") = strMrkPrice

                End With
            End With

            '//Bonus
            With dgvOPBonus
                .DataSource = Nothing
                ' Setting DataSource to Nothing first forces a fresh bind even when the same table
                ' is assigned again. The rebind raises DataBindingComplete, which is handled
                ' further down.
                .DataSource = OptionDataTable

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

            Dim Col As DataGridViewColumn

            ' Sorting is disabled so that row positions stay in the order used by the index-based
            ' visibility and calculation loops below.
            For Each Col In dgvOPBonus.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            Dim aryTempStr As String()
            Dim strCboSub As String
            Dim strCboIssDate As String
            Dim intSlashPos As Integer
            Dim intSlashPosYear As Integer
            Dim strRefieID As String

            ' strSub is split into the subscription name and the formatted issue date, which are
            ' compared against grid columns 3 and 4.
            aryTempStr = Split(Trim(strSub), "_")
            strCboSub = aryTempStr(0)
            strCboIssDate = aryTempStr(1)

            ' strRefieID keeps the day/month prefix up to and including the last slash and appends
            ' the four-digit year. For example "24/08/07" gives the prefix "24/08/" plus 2007,
            ' producing "24/08/2007", which CDate can then compare with the grid's date cell.
            intSlashPos = strCboIssDate.LastIndexOf("/")

            'This line is find out year to seperate sub-id. 24/08/2007 this year is 2007. The other is month and day.
            intSlashPosYear = Year(CDate(strCboIssDate))

            'This line is show group sub-id and sub-name. and sub-id+sub-name+year ex FS3 + 1 + 2007
            strRefieID = strCboIssDate.Substring(0, CByte(intSlashPos.ToString) + 1) & intSlashPosYear.ToString

            'Refund Bonus
            If dgvOPBonus.Rows.Count > 0 Then

                Dim rowsView As CurrencyManager
                rowsView = CType(Me.BindingContext(Me.dgvOPBonus.DataSource), CurrencyManager)

                Dim intIndex As Integer
                For intIndex = 0 To rowsView.Count - 1

                    Dim row As DataGridViewRow
                    row = Me.dgvOPBonus.Rows(intIndex)

                    'search issue date and subId and subName effective link with comboBox. It was fix bug 27/08/2007
                    If row.Cells(3).Value = strCboSub And row.Cells(4).Value = CDate(strRefieID) Then
                        row.Visible = True
                    Else
                        ' The grid will not hide the row at the CurrencyManager's current position
                        ' while binding is active, so binding is suspended before a non-matching
                        ' row is hidden.
                        rowsView.SuspendBinding()
                        row.Visible = False
                    End If

                Next
            End If

            'Loop to compute Bonus
            Dim intIndex_2 As Integer
            Dim dblBonus As Double
            For intIndex_2 = 0 To dgvOPBonus.Rows.Count - 1
                If dgvOPBonus.Rows(intIndex_2).Visible = True Then

                    ' Bonus equals the existing value in column 9 times From / To. VB's / operator
                    ' gives floating division, so From 1 and To 2 give 0.5, and 1000 becomes 500.
                    dblBonus = dgvOPBonus.Rows(intIndex_2).Cells(9).Value * (CInt(strFrom) / CInt(strTo))

                    ' The result is written to column 11 as text with six decimals, for example
                    ' "500.000000". Column 11 is outside the read-only columns 0 to 10 set above.
                    dgvOPBonus.Rows(intIndex_2).Cells(11).Value = dblBonus.ToString("N6")

                End If
            Next


            '//Exercission Price
            With dgvOPPrice
                .DataSource = Nothing
                ' The exercise-price grid goes through the same rebind, read-only, no-sort and
                ' row-filtering steps as the bonus grid, using columns 0 to 8.
                .DataSource = OPtionEXDataTable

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

            For Each Col In dgvOPPrice.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            'Refund excercise price
            If dgvOPPrice.Rows.Count > 0 Then

                Dim rowsView As CurrencyManager
                rowsView = CType(Me.BindingContext(Me.dgvOPPrice.DataSource), CurrencyManager)

                Dim intIndex As Integer
                For intIndex = 0 To rowsView.Count - 1

                    Dim row As DataGridViewRow
                    row = Me.dgvOPPrice.Rows(intIndex)

                    'search issue date and subId and subName effective link with comboBox. It was fix bug 27/08/2007
                    If row.Cells(3).Value = strCboSub And row.Cells(4).Value = CDate(strRefieID) Then
                        row.Visible = True
                    Else
                        ' Binding is suspended before hiding a non-matching row, as in the bonus
                        ' grid.
                        rowsView.SuspendBinding()
                        row.Visible = False
                    End If

                Next
            End If

            'Loop to exercise price
            Dim intIndex_1 As Integer
            Dim dblExerPrice As Double
            For intIndex_1 = 0 To dgvOPPrice.Rows.Count - 1
                If dgvOPPrice.Rows(intIndex_1).Visible = True Then
                    ' Revised price equals the existing price in column 8 times the adjusted
                    ' exercise ratio. For example, 1.20 × 0.5 gives 0.6; the Decimal product is
                    ' stored in a Double.
                    dblExerPrice = CDec(dgvOPPrice.Rows(intIndex_1).Cells(8).Value) * CDec(strExerPrice)

                    ' The result is written to column 9 with four decimals, for example "0.6000".
                    dgvOPPrice.Rows(intIndex_1).Cells(9).Value = dblExerPrice.ToString("N4")

                End If
            Next

            ' Marking the row with "Re" = 1 lets the combo handler later enable btnOPDisplay for
            ' this subscription.
            OptionTempRatioDataTable.Rows(lIndex).Item("Re") = 1

            ' ShareChange is cleared and btnOPRecal disabled, so no edits are pending until a text
            ' box changes again.
            ShareChange = False
            Me.btnOPRecal.Enabled = False

            'same as before calculation, make sure grid empty when re-calculating
            If blnClearDGV Then

                ' This runs only for recalculations started from a combo change, after the values
                ' have been computed, so the grids end up empty for the newly selected
                ' subscription.
                dgvOPBonus.Columns.Clear()
                dgvOPPrice.Columns.Clear()

            End If

        End If

    End Sub

    Private Sub btnOPRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPRecal.MouseHover

        ' In the tooltip, B is the From box (the revised number) and A is the To box (the existing
        ' number), matching the column 9 × From / To calculation above.
        ToolTipReverse.SetToolTip(btnOPRecal, "Existing ratio * B / A ")
        ToolTipReverse.Active = True

    End Sub

    Private Sub btnOPDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPDisplay.Click

        ' Redisplaying uses SelectOptionReverse instead of OPRecalculate, so nothing is recomputed
        ' here.
        SelectOptionReverse()

    End Sub

    Private Sub btnOPDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPDisplay.MouseHover

        ToolTipReverse.SetToolTip(btnOPDisplay, "Existing ratio * B / A ")
        ToolTipReverse.Active = True

    End Sub
    Private Sub txtOptionFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.MouseHover

        ToolTipReverse.SetToolTip(txtOptionFrom, "Please enter revised number of ordinary shares to which per number of options can be converted (" & Chr(34) & "B" & Chr(34) & ")")
        ToolTipReverse.Active = True

    End Sub
    Private Sub txtOptionFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.TextChanged

        If Me.blnOpFrom = True Then
            ' Only user edits reach clsRevisedTextChange. While the combo handler fills the box,
            ' blnOpFrom is False and this call is skipped.
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionFrom.Text, ShareChange, btnOPRecal)
        End If

    End Sub
    Private Sub txtOptionTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.MouseHover

        ToolTipReverse.SetToolTip(txtOptionTo, "Please enter existing number of ordinary shares to which per number of options can be converted (" & Chr(34) & "A" & Chr(34) & ")")
        ToolTipReverse.Active = True

    End Sub

    Private Sub txtOptionTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.TextChanged

        If Me.blnOpTo = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionTo.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub txtOPAdjExer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOPAdjExer.TextChanged

        If Me.blnOpExerPrice = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjExer.Text, ShareChange, btnOPRecal)
        End If

    End Sub

    Private Sub txtOPAdjMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOPAdjMP.TextChanged

        If Me.blnOpMrkPrice = True Then
            clsRevisedTextChange.RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjMP.Text, ShareChange, btnOPRecal)
        End If

    End Sub
    Private Sub btnOptBonus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.Click

        ' With no subscription selected the click does nothing. Otherwise the inputs pass the same
        ' checks as in OPRecalculate before any display.
        If Me.cboSub.Text <> "" Then

            'CC validation
            If Me.txtOptionFrom.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf Me.txtOptionTo.Text = "" OrElse CInt(Me.txtOptionTo.Text) = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf Me.txtOPAdjExer.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf Me.txtOPAdjMP.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf CInt(txtOptionFrom.Text) > CInt(txtOptionTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Else
                ' After validation this only displays through SelectOptionReverse; the ratios are
                ' not written to OptionTempRatioDataTable.
                SelectOptionReverse()
            End If

        End If

    End Sub

    Private Sub btnOptBonus_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.MouseHover

        ToolTipReverse.SetToolTip(btnOptBonus, "Existing ratio * B / A ")
        ToolTipReverse.Active = True

    End Sub

    Private Sub dgvOPBonus_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPBonus.CellEndEdit

        'To Make sure alway readonly True

        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvOPBonus, e)

    End Sub
    Private Sub dgvOPBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPBonus.DataBindingComplete

        'To Make sure alway readonly True

        clsRevisedDataGridView.ReviseOptionDataBinding(dgvOPBonus)

    End Sub

    Private Sub dgvOPPrice_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPPrice.CellEndEdit

        'To Make sure alway readonly True

        clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvOPPrice, e)

    End Sub
    Private Sub dgvOPPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPPrice.DataBindingComplete

        'To Make sure alway readonly True

        clsRevisedDataGridView.ReviseOPtionExerPriceDataBinding(dgvOPPrice)

    End Sub
    Private Sub dgvOPBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPBonus.CellValidating

        ' Cell validation for each grid is delegated to clsRevisedDataGridView, the bonus grid to
        ' the non-price routine and the exercise grid to the exercise-price routine.
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvOPBonus, e)

    End Sub
    Private Sub dgvOPPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPPrice.CellValidating

        clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvOPPrice, e)

    End Sub
    'stocks options help
    Private Sub OPpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPpicbox.Click

        'Opens ESOP window
        If frmReverseOp Is Nothing Then

            ' frmReverseOp holds a single help window. A new one is created only when the field is
            ' Nothing; otherwise the existing window is brought to the front. The help window
            ' shares this form's MDI parent.
            Dim objfrmReverseOp As New frmReverseOpHelp
            objfrmReverseOp.MdiParent = Me.MdiParent
            frmReverseOp = objfrmReverseOp
            objfrmReverseOp.Show()

        Else
            'activate the instance of form
            frmReverseOp.Activate()

        End If

    End Sub

    'Warrants Tab
    Private Sub WarrantReverse()


        'purpose : consolidate warrant+exerciseprice datatable

        WarrantDataTable = clsRevise.reviseWarrantDataTable(WarrantDataTable, dpIssueDate.Text)
        ' Both warrant tables are rebuilt by clsRevise against the issue date text, and each
        ' result replaces the shared table field.
        WarrantEXDataTable = clsRevise.reviseWarrantExcersicePriceTable(WarrantEXDataTable, dpIssueDate.Text)

        'make the relative control enabled  
        'so that user could switch into other screen
        If WarrantDataTable.Rows.Count = 0 Then

            ' With no warrant rows, the entry and allocation controls are disabled. This method
            ' only disables them and never re-enables them when rows exist.
            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False

        End If

        If WarrantEXDataTable.Rows.Count = 0 Then

            ' The exercise-price inputs are checked separately, so either warrant table can be
            ' empty on its own.
            txtWRExerPrice.Enabled = False
            txtERAdjust.Enabled = False

        End If

    End Sub

End Class
