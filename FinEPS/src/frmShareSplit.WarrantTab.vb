' Drives the warrant tab of the share split form. For the subsidiary chosen in cboWRSub, it keeps
' four inputs in that subsidiary's row of warrantTempRatioDataTable: A, B, the exercise price and
' the market price. It also shows two grids, bound to WarrantDataTable and WarrantEXDataTable,
' filtered to that subsidiary's rows dated on or before the issue date. SelectWarrantSplit fills
' only blank inputs and missing cells, while wrRecalculate overwrites the stored inputs and
' recomputes every visible row. cboWRSub_Enter snapshots the inputs so that a selection change
' made while btnWRRecal is enabled can recalculate the outgoing subsidiary with its own values.
Option Strict Off
Option Explicit On

Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

    Private Sub SelectWarrantSplit()
        Dim SelectedKey As Short
        Dim ratio, ratio1 As Double


        With warrantTempRatioDataTable

            ' Linear search by display name; if nothing matches, SelectedKey keeps its default 0
            ' and the first row of the table is filled and flagged below.
            For keyrows As Short = 0 To CShort(.Rows.Count - 1)
                If cboWRSub.Text = .Rows(keyrows).Item("SubName") Then
                    SelectedKey = keyrows
                    Exit For
                End If
            Next

            With warrantTempRatioDataTable.Rows(SelectedKey)

                ' Only blank stored values are taken from the text boxes, so inputs already saved
                ' for this subsidiary win over what is on screen.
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
                    .Item("RatioMP") = txtERAdjust.Text
                End If

            End With
        End With

        With dgvWRBonus
            ' Setting DataSource to Nothing before reassigning it makes the grid rebind from
            ' scratch, which raises DataBindingComplete and so runs ReviseWarrantDataBinding.
            .DataSource = Nothing
            .DataSource = WarrantDataTable
            ' Columns 0 to 10 are locked; column 11, which receives the revised ratio below, is
            ' not locked here.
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

        Dim dc As DataGridViewColumn
        ' Sorting is turned off on every column, so the user cannot reorder the grid rows.
        For Each dc In dgvWRBonus.Columns
            dc.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        If dgvWRBonus.Rows.Count > 0 Then


            ' The loop bound comes from the currency manager over the bound table, so it counts
            ' only data rows.
            Dim myCurrencyManager1 As CurrencyManager = DirectCast(BindingContext(dgvWRBonus.DataSource), CurrencyManager)
            Dim rowIndex1 As Integer
            Dim rowCount1 As Integer = myCurrencyManager1.Count - 1
            For rowIndex1 = 0 To rowCount1
                Dim currentRow1 As DataGridViewRow = dgvWRBonus.Rows(rowIndex1)
                ' A row stays visible only when column 3 equals the subsidiary name and the date
                ' in column 4 is not later than the issue date. And evaluates both sides, and
                ' Option Strict Off lets the comparison run late-bound on the cell values.
                If CBool(currentRow1.Cells(3).Value = cboWRSub.Text And currentRow1.Cells(4).Value <= CDate(dpIssueDate.Text)) Then
                    currentRow1.Visible = True
                Else
                    ' WinForms will not hide the row at the currency manager's current position,
                    ' so binding is suspended before a row is hidden; it is not resumed in this
                    ' method.
                    myCurrencyManager1.SuspendBinding()
                    currentRow1.Visible = False
                End If
            Next
        End If



        ' Only visible rows get computed values, and cells that already hold a value are left as
        ' they are, so earlier results and edits survive a redisplay.
        For keyrows As Short = 0 To CShort(dgvWRBonus.Rows.Count - 1)

            If dgvWRBonus.Rows(keyrows).Visible = True Then
                ' A missing value in column 10 is seeded from column 8.
                If dgvWRBonus.Rows(keyrows).Cells(10).Value Is DBNull.Value Then
                    dgvWRBonus.Rows(keyrows).Cells(10).Value = dgvWRBonus.Rows(keyrows).Cells(8).Value
                End If

                ' Revised ratio = column 9 × B / A. For example, 0.5 with A = 2 and B = 3 gives
                ' 0.5 × 1.5 = 0.75, stored as the text 0.750000. Non-numeric A or B leaves the
                ' cell empty.
                If dgvWRBonus.Rows(keyrows).Cells(11).Value Is DBNull.Value AndAlso IsNumeric(txtWarrant.Text) AndAlso IsNumeric(txtWRFrom.Text) Then
                    ratio = dgvWRBonus.Rows(keyrows).Cells(9).Value * (CInt(txtWarrant.Text) / CInt(txtWRFrom.Text))
                    dgvWRBonus.Rows(keyrows).Cells(11).Value = ratio.ToString("N6")
                End If

            End If

        Next

        ' Same rebind, locking and filtering as the bonus grid, over WarrantEXDataTable; only
        ' columns 0 to 8 are locked, leaving column 9 for the adjusted exercise price.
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

        Dim dc1 As DataGridViewColumn
        For Each dc1 In dgvWrExcerPrice.Columns
            dc1.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        If dgvWrExcerPrice.Rows.Count > 0 Then

            Dim myCurrencyManager As CurrencyManager = DirectCast(BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
            Dim rowIndex As Integer
            Dim rowCount As Integer = myCurrencyManager.Count - 1
            For rowIndex = 0 To rowCount
                Dim currentRow As DataGridViewRow = dgvWrExcerPrice.Rows(rowIndex)
                If CBool(currentRow.Cells(3).Value = cboWRSub.Text And currentRow.Cells(4).Value <= CDate(dpIssueDate.Text)) Then
                    currentRow.Visible = True
                Else
                    myCurrencyManager.SuspendBinding()
                    currentRow.Visible = False
                End If
            Next
        End If

        For keyrows As Short = 0 To CShort(dgvWrExcerPrice.Rows.Count - 1)
            If dgvWrExcerPrice.Rows(keyrows).Visible = True Then
                If dgvWrExcerPrice.Rows(keyrows).Cells(9).Value Is DBNull.Value Then
                    ' Adjusted price = column 8 × the exercise price box. For example, 1.25 × 0.8
                    ' gives the text 1.0000.
                    ratio1 = CDec(dgvWrExcerPrice.Rows(keyrows).Cells(8).Value) * CDec(txtWRExerPrice.Text)
                    dgvWrExcerPrice.Rows(keyrows).Cells(9).Value = ratio1.ToString("N4")
                Else
                    ' An existing value is kept but rewritten as N4 text, so every visible row
                    ' shows four decimals.
                    ratio1 = CDec(dgvWrExcerPrice.Rows(keyrows).Cells(9).Value)
                    dgvWrExcerPrice.Rows(keyrows).Cells(9).Value = ratio1.ToString("N4")
                End If
            End If
        Next

        btnWRAllocate.Enabled = False
        ' Re 1 marks this subsidiary as computed; cboWRSub_SelectedIndexChanged reads the inputs
        ' to decide whether Allocate or Display is offered next time.
        warrantTempRatioDataTable.Rows(SelectedKey).Item("Re") = 1
    End Sub

    Private Sub cboWRSub_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWRSub.Enter
        ' Runs before the selection can change and keeps the outgoing subsidiary's name and
        ' inputs. cboWRSub_SelectedIndexChanged passes these to wrRecalculate if the user agrees
        ' to recalculate.
        strCboWrSub = cboWRSub.Text
        strWrFrom = txtWRFrom.Text
        strWrTo = txtWarrant.Text
        strWrExerPrice = txtWRExerPrice.Text
        strWrMrkPrice = txtERAdjust.Text
    End Sub

    Private Sub cboWRSub_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWRSub.SelectedIndexChanged
        ' The whole handler is skipped while blnCboWrSub is False.
        If blnCboWrSub = True Then
            With warrantTempRatioDataTable

                Dim selectKey As Short

                If .Rows.Count > 0 Then

                    ' Same lookup by SubName as elsewhere; selectKey stays 0 when no row matches.
                    For keyRows As Short = 0 To CShort(.Rows.Count - 1)
                        If cboWRSub.Text = .Rows(keyRows).Item("SubName") Then
                            selectKey = keyRows
                            Exit For
                        End If
                    Next

                    cboWRSub.SelectedValue = .Rows(selectKey).Item("SubID")

                    ' Each flag is cleared around its assignment so that the matching TextChanged
                    ' handler does not pass the loaded value to RevisedNonOptionTabTextChange as
                    ' if the user had typed it.
                    blnWrFrom = False
                    txtWRFrom.Text = CStr(.Rows(selectKey).Item("Rfrom"))
                    blnWrFrom = True
                    blnWrTo = False
                    txtWarrant.Text = CStr(.Rows(selectKey).Item("Rto"))
                    blnWrTo = True
                    blnWrExerPrice = False
                    txtWRExerPrice.Text = CStr(.Rows(selectKey).Item("RatioExcercise"))
                    blnWrExerPrice = True
                    blnWrMrkPrice = False
                    txtERAdjust.Text = CStr(.Rows(selectKey).Item("RatioMP"))
                    blnWrMrkPrice = True
                    ' Both grids are emptied so the previous subsidiary's rows are not shown until
                    ' Display or Allocate rebuilds them.
                    dgvWRBonus.Columns.Clear()
                    dgvWrExcerPrice.Columns.Clear()
                    ' A disabled Recalculate button means the outgoing subsidiary has no pending
                    ' edits, so only the new subsidiary's buttons and Re are set. If all four
                    ' inputs are blank it is not yet allocated (Re 0); otherwise it is already
                    ' computed (Re 1).
                    If Not btnWRRecal.Enabled Then
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then
                            btnWRAllocate.Enabled = True
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False
                            .Rows(selectKey).Item("Re") = 0
                        Else
                            btnWRAllocate.Enabled = False
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(selectKey).Item("Re") = 1
                        End If
                    Else
                        ' The outgoing subsidiary has pending edits, so the user is asked whether
                        ' to recalculate it with the values captured in cboWRSub_Enter; after
                        ' that, the new subsidiary's buttons are set in the same way as above.
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then
                            btnWRAllocate.Enabled = True

                            Dim strMessage As String
                            strMessage = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")

                            If MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                                ' Passing True clears both grids afterwards, because they would
                                ' otherwise still show the outgoing subsidiary's results.
                                wrRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)

                            End If
                            ' Recalculate is disabled whether the user answered Yes or No.
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False
                            .Rows(selectKey).Item("Re") = 0
                        Else
                            btnWRAllocate.Enabled = False
                            Dim strMessage As String
                            strMessage = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")


                            If MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                                wrRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)

                            End If

                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True
                            .Rows(selectKey).Item("Re") = 1

                        End If
                    End If

                End If
            End With
        End If
    End Sub

    Private Sub btnWRRecal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnWRRecal.Click
        ' A manual recalculation uses the on-screen inputs for the current subsidiary and keeps
        ' the grids on screen.
        wrRecalculate(txtWRFrom.Text, txtWarrant.Text, txtWRExerPrice.Text, txtERAdjust.Text, cboWRSub.Text, False)
    End Sub

    ''' <summary>
    ''' Validates the four inputs, overwrites the stored values of subsidiary strSub, then rebinds
    ''' both grids filtered to strSub and recomputes every visible row. Unlike SelectWarrantSplit,
    ''' it replaces earlier or edited results.
    ''' </summary>
    Private Sub wrRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        Dim selectKey As Integer
        Dim rowKey As Integer
        Dim ratio, ratio1 As Double

        ' Each failed check shows its message and returns before anything is stored or recomputed.
        If strFrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If


        If strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If strMrkPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        ' A of 0 is rejected because it is the divisor in B / A below, and A greater than B is
        ' rejected next. Both values go through CInt, so they must be numeric text.
        If CInt(strFrom) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        With warrantTempRatioDataTable

            ' Lookup by SubName; selectKey stays 0 when no row matches.
            For keyrows As Integer = 0 To .Rows.Count - 1
                If strSub = .Rows(keyrows).Item("SubName") Then
                    selectKey = keyrows
                    Exit For
                End If
            Next

            ' All four stored values are overwritten, not only the blank ones.
            With warrantTempRatioDataTable.Rows(selectKey)
                .Item("Rfrom") = strFrom
                .Item("Rto") = strTo
                .Item("RatioExcercise") = strExerPrice
                .Item("RatioMP") = strMrkPrice
            End With
        End With

        ' Same rebinding and filtering as in SelectWarrantSplit, but keyed on strSub rather than
        ' the combo text. This matters when cboWRSub_SelectedIndexChanged recalculates the
        ' outgoing subsidiary.
        With dgvWRBonus
            .DataSource = Nothing
            .DataSource = WarrantDataTable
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

        Dim dc As DataGridViewColumn
        For Each dc In dgvWRBonus.Columns
            dc.SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        If dgvWRBonus.Rows.Count > 0 Then
            Dim myCurrencyManager1 As CurrencyManager = DirectCast(BindingContext(dgvWRBonus.DataSource), CurrencyManager)
            Dim rowIndex1 As Integer
            Dim rowCount1 As Integer = myCurrencyManager1.Count - 1
            For rowIndex1 = 0 To rowCount1
                Dim currentRow1 As DataGridViewRow = dgvWRBonus.Rows(rowIndex1)
                If CBool(currentRow1.Cells(3).Value = strSub And currentRow1.Cells(4).Value <= CDate(dpIssueDate.Text)) Then
                    currentRow1.Visible = True
                Else
                    myCurrencyManager1.SuspendBinding()
                    currentRow1.Visible = False
                End If
            Next
        End If


        For rowKey = 0 To dgvWRBonus.Rows.Count - 1
            If dgvWRBonus.Rows(rowKey).Visible = True Then
                ' Column 11 is always recomputed as column 9 × B / A. With column 9 = 2, A = 4 and
                ' B = 5, this gives 2 × 1.25, stored as 2.500000.
                ratio = dgvWRBonus.Rows(rowKey).Cells(9).Value * (CInt(strTo) / CInt(strFrom))

                dgvWRBonus.Rows(rowKey).Cells(11).Value = ratio.ToString("N6")
            End If

        Next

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

        Dim dc1 As DataGridViewColumn
        For Each dc1 In dgvWrExcerPrice.Columns
            dc1.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvWrExcerPrice.Rows.Count > 0 Then
            Dim myCurrencyManager As CurrencyManager = DirectCast(BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
            Dim rowIndex As Integer
            Dim rowCount As Integer = myCurrencyManager.Count - 1
            For rowIndex = 0 To rowCount
                Dim currentRow As DataGridViewRow = dgvWrExcerPrice.Rows(rowIndex)
                If CBool(currentRow.Cells(3).Value = strSub And currentRow.Cells(4).Value <= CDate(dpIssueDate.Text)) Then
                    currentRow.Visible = True
                Else
                    myCurrencyManager.SuspendBinding()
                    currentRow.Visible = False
                End If
            Next
        End If


        For rowKey = 0 To dgvWrExcerPrice.Rows.Count - 1
            If dgvWrExcerPrice.Rows(rowKey).Visible = True Then

                ' Column 9 is always recomputed as column 8 × the exercise price, as N4 text.
                ratio1 = CDec(dgvWrExcerPrice.Rows(rowKey).Cells(8).Value) * CDec(strExerPrice)
                dgvWrExcerPrice.Rows(rowKey).Cells(9).Value = ratio1.ToString("N4")
            End If
        Next


        ' Re 1 marks strSub as computed, and clearing ShareChange and disabling Recalculate leave
        ' no pending edit.
        warrantTempRatioDataTable.Rows(selectKey).Item("Re") = 1
        ShareChange = False
        btnWRRecal.Enabled = False

        If blnClearDGV Then
            'Clear Existing dgv for new recal result using preset value
            dgvWRBonus.Columns.Clear()
            dgvWrExcerPrice.Columns.Clear()
        End If

    End Sub

    Private Sub btnWRRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRRecal.MouseHover
        ' The tooltip states the column 11 formula, where A is txtWRFrom and B is txtWarrant.
        ToolTipSplit.SetToolTip(btnWRRecal, "Existing ratio * B / A ")
        ToolTipSplit.Active = True

    End Sub

    Private Sub btnWRDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnWRDisplay.Click
        ' Display fills only blank inputs and missing cells, keeping stored inputs and existing
        ' grid values.
        SelectWarrantSplit()
    End Sub

    Private Sub btnWRDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRDisplay.MouseHover
        ToolTipSplit.SetToolTip(btnWRDisplay, "Existing ratio * B / A ")
        ToolTipSplit.Active = True

    End Sub

    Private Sub txtWRFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWRFrom.MouseHover
        ToolTipSplit.SetToolTip(txtWRFrom, "Please enter existing number of ordinary shares to which per number of warrants can be converted (""A"")")
        ToolTipSplit.Active = True

    End Sub

    Private Sub txtWRFrom_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWRFrom.TextChanged
        ' Check if it is an intended change or change through program
        If blnWrFrom Then
            ' A user edit is handed to RevisedNonOptionTabTextChange together with the subsidiary
            ' name, ShareChange and the Recalculate button; the four TextChanged handlers differ
            ' only in which box they pass.
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRFrom.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    Private Sub txtWarrant_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrant.MouseHover
        ToolTipSplit.SetToolTip(txtWarrant, "Please enter revised number of ordinary shares to which per number of warrants can be converted (""B"")")
        ToolTipSplit.Active = True
    End Sub

    Private Sub txtWarrant_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWarrant.TextChanged
        ' Check if it is an intended change or change through program
        If blnWrTo Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWarrant.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    Private Sub txtWRExerPrice_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWRExerPrice.TextChanged
        ' Check if it is an intended change or change through program
        If blnWrExerPrice Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtWRExerPrice.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    Private Sub txtERAdjust_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtERAdjust.TextChanged
        ' Check if it is an intended change or change through program
        If blnWrMrkPrice Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(warrantTempRatioDataTable, cboWRSub.Text, txtERAdjust.Text, ShareChange, btnWRRecal)
        End If
    End Sub

    Private Sub btnWRAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWRAllocate.Click
        ' With an empty subsidiary name the click does nothing.
        If Not cboWRSub.Text = "" Then
            ' Checks run in order and stop at the first failure. The zero test applies only to
            ' numeric text, and the comparison of A with B converts both with CInt.
            If txtWRFrom.Text = "" OrElse (IsNumeric(txtWRFrom.Text) AndAlso CInt(txtWRFrom.Text) = 0) Then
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
                SelectWarrantSplit()
            End If
        End If
    End Sub

    Private Sub btnWRAllocate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWRAllocate.MouseHover
        ToolTipSplit.SetToolTip(btnWRAllocate, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    Private Sub dgvWRBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWRBonus.CellEndEdit
        ' Cell editing and validation go to clsRevisedDataGridView helpers: the non-price helpers
        ' serve the bonus grid and the exercise-price helpers serve the other grid.
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvWRBonus, e)
    End Sub

    Private Sub dgvWRBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvWRBonus.DataBindingComplete
        ' Raised after each rebind in SelectWarrantSplit and wrRecalculate.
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

    Private Sub wrpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wrpicbox.Click
        ' The help window is created once, as a child of this form's MDI parent; later clicks
        ' bring the stored instance forward.
        If frmShareSplitWr Is Nothing Then
            Dim f As New frmShareSplitWrHelp()
            f.MdiParent = Me.MdiParent
            frmShareSplitWr = f
            f.Show()
        Else
            frmShareSplitWr.Activate()
        End If
    End Sub

End Class
