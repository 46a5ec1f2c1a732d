' Recalculates bonus-issue adjustments for options and warrants. It writes the entered ratios and
' prices into a per-subsidiary ratio row, rebinds the bonus and exercise-price grids, and hides
' every row that does not belong to the chosen company and issue date. It then computes revised
' ratios (existing ratio * B / A) and adjusted exercise prices in the visible rows. Text-change
' handlers forward edits through RevisedOptionTabTextChange together with ShareChange and
' btnOPRecal, and OptionRecalculate resets both once it has run. Grid editing, validation and
' binding formatting are passed to shared helper routines.
Imports System.Data.OleDb
Imports FinEPS.EPSLibrary
Imports FinEPS.clsRevise
Imports FinEPS.clsRevisedDataGridView
Imports FinEPS.clsRevisedTextField
Imports FinEPS.clsRevisedTextChange

Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

    '//////////////////Option-Target Company   
    '////////////////////////////////////////


    '//////////////////Warrant-Target Company   
    '//////////////////////////////////////////

    '//////////////////////////////////////////Option Track text changes

    '/////////////////////////////////////////Warrant Track changes

    Private Sub OptionRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        ' Validates the four inputs, stores them in the matching OptionTempRatioDataTable row,
        ' filters both option grids to the company and issue date encoded in strSub, and fills the
        ' computed columns, cell 11 of dgvOPBonus and cell 9 of dgvOPPrice.
        Dim intCount As Integer
        Dim intPosition As Integer
        Dim OneRow As DataRow

        Dim arrSUB() As String
        Dim strCompName, strIssDate, strDate As String
        Dim dtColumn As DataGridViewColumn
        Dim cmOption As CurrencyManager
        Dim GridOptionBonusRows As DataGridViewRow

        Dim dtPriceColumn As DataGridViewColumn
        Dim cmOptionPrice As CurrencyManager
        Dim GridOptionPriceRows As DataGridViewRow

        '/////////////Bonus Recalculation Code///Bonus recal. accourding to new revised bonus entitlements
        If strFrom = "" OrElse CInt(strFrom) = 0 Then
            ' OrElse short-circuits, so CInt only runs on a non-empty strFrom; an empty or zero
            ' "A" is rejected before it can be used as a divisor below.
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf strMrkPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        ElseIf CInt(strFrom) > CInt(strTo) Then
            ' Revised entitlement B may equal A but not be smaller; for example A=5, B=4 is
            ' refused here.
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub

        End If

        ' The row key is SubName plus "_" plus IssueDate formatted with strDateFormat, the same
        ' shape strSub must have. If no row matches, intPosition keeps its default of 0, so row 0
        ' is the one updated and later marked.
        With OptionTempRatioDataTable
            For intCount = 0 To .Rows.Count - 1

                If strSub = .Rows(intCount).Item("SubName") & "_" & Format(CDate(.Rows(intCount).Item("IssueDate")), strDateFormat) Then

                    intPosition = intCount
                    Exit For
                End If
            Next

            ' Overwrites the stored ratio and prices unconditionally, unlike the warrant path,
            ' which only fills blanks.
            OneRow = .Rows(intPosition)
            OneRow.Item("Rfrom") = strFrom
            OneRow.Item("RTo") = strTo
            OneRow.Item("RatioExcercise") = strExerPrice
            OneRow.Item("RatioMP") = strMrkPrice

            OneRow = Nothing

        End With

        With dgvOPBonus

            '//Refresh the result
            .DataSource = Nothing
            ' Clearing and resetting DataSource forces a full rebind, which also raises
            ' DataBindingComplete and runs ReviseOptionDataBinding before the filtering below.
            .DataSource = OptionDataTable

            ' Columns 0 to 10 are locked; any column after them, including the computed cell 11,
            ' is not made read-only here.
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

        ' Sorting is turned off so grid row indexes stay in bound order, which the index-based
        ' loops below rely on.
        For Each dtColumn In dgvOPBonus.Columns
            dtColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' strSub must contain an underscore; element 0 is the company name and element 1 the issue
        ' date text, converted with CDate for the comparison.
        arrSUB = Split(Trim(strSub), "_", , Microsoft.VisualBasic.CompareMethod.Binary)
        strCompName = CStr(arrSUB(0))
        strIssDate = CStr(arrSUB(1))
        strDate = strIssDate
        If dgvOPBonus.Rows.Count > 0 Then

            ' The CurrencyManager for the bound table is needed because a row at the manager's
            ' current position cannot be hidden while binding is active.
            cmOption = CType(Me.BindingContext.Item(dgvOPBonus.DataSource), CurrencyManager)

            For intCount = 0 To cmOption.Count - 1
                GridOptionBonusRows = dgvOPBonus.Rows.Item(intCount)

                ' Cell 3 must equal the company name and cell 4 the exact issue date; any other
                ' row is hidden after binding is suspended.
                If GridOptionBonusRows.Cells.Item(3).Value = strCompName And GridOptionBonusRows.Cells.Item(4).Value = CDate(strDate) Then
                    GridOptionBonusRows.Visible = True
                Else
                    cmOption.SuspendBinding()
                    GridOptionBonusRows.Visible = False

                End If
            Next
        End If

        '//Compute the Reconpute formula
        For intCount = 0 To dgvOPBonus.Rows.Count - 1
            If dgvOPBonus.Rows(intCount).Visible Then

                ' Revised ratio = existing ratio (cell 9) * B / A, using floating division.
                ' Example: cell 9 = 2, A = 4, B = 5 gives 2 * 1.25 = 2.5, stored as "2.500000".
                dgvOPBonus.Rows(intCount).Cells(11).Value = CDbl(dgvOPBonus.Rows(intCount).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")

            End If
        Next

        With dgvOPPrice

            '//Refresh the result
            .DataSource = Nothing
            ' The exercise-price grid is rebound to its own table, so its DataBindingComplete runs
            ' ReviseOPtionExerPriceDataBinding.
            .DataSource = OPtionEXDataTable

            ' Only columns 0 to 8 are locked here, one fewer than the bonus grid.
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

        For Each dtPriceColumn In dgvOPPrice.Columns
            dtPriceColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvOPPrice.Rows.Count > 0 Then
            cmOptionPrice = CType(Me.BindingContext.Item(dgvOPPrice.DataSource), CurrencyManager)


            For intCount = 0 To cmOptionPrice.Count - 1
                GridOptionPriceRows = dgvOPPrice.Rows.Item(intCount)

                ' The same company and exact-date filter as the bonus grid, applied with its own
                ' CurrencyManager.
                If GridOptionPriceRows.Cells.Item(3).Value = strCompName And GridOptionPriceRows.Cells.Item(4).Value = CDate(strDate) Then
                    GridOptionPriceRows.Visible = True
                Else

                    cmOptionPrice.SuspendBinding()

                    GridOptionPriceRows.Visible = False


                End If
            Next
        End If

        '//Compute Price formula 
        For intCount = 0 To dgvOPPrice.Rows.Count - 1
            If dgvOPPrice.Rows(intCount).Visible Then
                ' Adjusted price = cell 8 * entered exercise price, computed in Decimal. Example:
                ' 1.25 * 2.00 = 2.5, stored as "2.5000".
                dgvOPPrice.Rows(intCount).Cells(9).Value = CDbl(CDec(dgvOPPrice.Rows(intCount).Cells(8).Value) * CDec(strExerPrice)).ToString("N4")
            End If
        Next

        '//Set ration status to 1
        OptionTempRatioDataTable.Rows(intPosition).Item("Re") = 1

        ' Resets the change flag and disables the recalculate button; the text-change handlers
        ' pass both of these to RevisedOptionTabTextChange.
        ShareChange = False
        btnOPRecal.Enabled = False


        ' When requested, the grids' columns are cleared after the computed values have already
        ' been written.
        If blnClearDGV = True Then
            dgvOPBonus.Columns.Clear()
            dgvOPPrice.Columns.Clear()

        End If

        '/////////////Bonus Recalculation Code///Bonus recal. accourding to new revised bonus entitlements

    End Sub

    Private Sub btnOPRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPRecal.MouseHover
        '//Bonus tooltip help
        ToolTipBonus.SetToolTip(btnOPRecal, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub


    Private Sub btnOPDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPDisplay.Click
        ' Display skips the mode-dependent checks done by btnOptBonus_Click.
        SelectOptionBonus()
    End Sub

    Private Sub txtOptionFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.MouseHover
        '//Bonus tooltip help
        ToolTipBonus.SetToolTip(txtOptionFrom, "Please enter existing number of ordinary shares to which per number of options can be converted (''A'')")
        ToolTipBonus.Active = True
    End Sub
    Private Sub txtOptionFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.TextChanged
        ' The blnOpFrom flag gates forwarding, so text set while the flag is false does not reach
        ' RevisedOptionTabTextChange.
        If blnOpFrom = True Then
            ' Each option textbox passes its own text along with the ratio table and the current
            ' subsidiary from cboSub.
            RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionFrom.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub txtOptionTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.MouseHover
        '//Bonus tooltip help
        ToolTipBonus.SetToolTip(txtOptionTo, "Please enter revised number of ordinary shares to which per number of options can be converted (''B'')")
        ToolTipBonus.Active = True
    End Sub
    Private Sub txtOptionTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionTo.TextChanged
        ' Same forwarding as txtOptionFrom, gated by blnOpTo.
        If blnOpTo = True Then
            RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOptionTo.Text, ShareChange, btnOPRecal)
        End If
    End Sub


    Private Sub txtOPAdjExer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPAdjExer.TextChanged
        ' Gated by blnOpExerPrice; passes the adjusted exercise price text.
        If blnOpExerPrice = True Then
            RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjExer.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub txtOPAdjMP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPAdjMP.TextChanged
        ' Gated by blnOpMrkPrice; passes the adjusted market price text.
        If blnOpMrkPrice = True Then
            RevisedOptionTabTextChange(OptionTempRatioDataTable, cboSub.Text, txtOPAdjMP.Text, ShareChange, btnOPRecal)
        End If
    End Sub

    Private Sub btnOptBonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptBonus.Click
        ' Nothing happens until a subsidiary is selected.
        If cboSub.Text <> "" Then

            ' Only insert mode checks the textboxes, and it does not reject a zero "A". Update
            ' mode loads directly, and any other mode does nothing.
            If gintMode = EPSLibrary.FormMode.md_Insert Then
                If txtOptionFrom.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                ElseIf txtOptionTo.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                ElseIf txtOPAdjExer.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                ElseIf txtOPAdjMP.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                ElseIf CInt(txtOptionFrom.Text) > CInt(txtOptionTo.Text) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                Else
                    SelectOptionBonus()
                End If
            ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
                SelectOptionBonus()
            End If

        Else
            Exit Sub
        End If
    End Sub

    Private Sub btnOptBonus_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptBonus.MouseHover
        '//Bonus tooltip help
        ToolTipBonus.SetToolTip(btnOptBonus, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    Private Sub dgvOPBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPBonus.CellEndEdit
        ' Cell edit handling for the bonus grid is delegated to the shared non-price routine.
        revisedNonPriceDataGridCellEndEdit(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPBonus_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPBonus.DataBindingComplete
        ' Runs after every rebind, including the DataSource reset in OptionRecalculate.
        ReviseOptionDataBinding(dgvOPBonus)
    End Sub
    Private Sub dgvOPPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOPPrice.CellEndEdit
        ' The price grid uses the exercise-price variant of the shared edit routine.
        revisedExercisePriceDataGridCellEndEdit(dgvOPPrice, e)
    End Sub

    Private Sub dgvOPPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOPPrice.DataBindingComplete
        ReviseOPtionExerPriceDataBinding(dgvOPPrice)
    End Sub

    Private Sub dgvOPBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPBonus.CellValidating
        ' Validation for the bonus grid is delegated the same way as its edit handling.
        revisedNonPriceDataGridCellValidating(dgvOPBonus, e)
    End Sub

    Private Sub dgvOPPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvOPPrice.CellValidating
        ' The price grid uses the exercise-price validation routine.
        revisedExercisePriceDataGridCellValidating(dgvOPPrice, e)
    End Sub

    Private Sub OPpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPpicbox.Click
        ' EPSLibrary.frmBonusOp holds the single help window; a second click activates it instead
        ' of opening another copy.
        If EPSLibrary.frmBonusOp Is Nothing Then
            Dim helpform As New frmBonusIssueOptionHelp
            ' The help form shares this form's MDI parent so it opens inside the same container.
            helpform.MdiParent = Me.MdiParent
            EPSLibrary.frmBonusOp = helpform
            helpform.Show()
        Else
            EPSLibrary.frmBonusOp.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both warrant tables for the issue date picked in dpIssueDate, then disables the
    ''' inputs whose table has no rows.
    ''' </summary>
    Private Overloads Sub WarrantBonus()

        '/////////////////Actual Data for Warrant tab-table                        
        WarrantDataTable = clsRevise.reviseWarrantDataTable(WarrantDataTable, dpIssueDate.Text)
        ' The exercise-price table is revised with the same issue date as the bonus table.
        WarrantEXDataTable = clsRevise.reviseWarrantExcersicePriceTable(WarrantEXDataTable, dpIssueDate.Text)

        ' With no warrant rows, the ratio inputs and the allocate button are disabled.
        If WarrantDataTable.Rows.Count = 0 Then
            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False
        End If
        ' With no exercise-price rows, only the two price inputs are disabled.
        If WarrantEXDataTable.Rows.Count = 0 Then
            txtWRExerPrice.Enabled = False
            txtERAdjust.Enabled = False
        End If

    End Sub
    Private Overloads Sub SelectWarrantBonus()
        ' Zero "From" is rejected only when the text is numeric; blank text passes this check.
        If IsNumeric(txtWRFrom.Text) AndAlso CInt(txtWRFrom.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        Dim intCount As Short
        Dim intPosition As Short
        Dim OneRow As DataRow

        Dim dtColumn As DataGridViewColumn
        Dim cmWarrant As CurrencyManager
        Dim GridWarrantBonusRows As DataGridViewRow
        Dim intBonusRow As Integer

        Dim dtPriceColumn As DataGridViewColumn
        Dim cmWarrantPrice As CurrencyManager
        Dim GridWarrantPriceRows As DataGridViewRow
        Dim intPriceRow As Integer

        ' Warrant ratio rows are matched on SubName alone, with no date part; with no match,
        ' position 0 is used.
        With warrantTempRatioDataTable
            For intCount = 0 To .Rows.Count - 1

                If cboWRSub.Text = .Rows(intCount).Item("SubName") Then

                    intPosition = intCount
                    Exit For
                End If
            Next

            OneRow = .Rows(intPosition)

            ' Each field is filled only when still blank, so values saved earlier are kept.
            If OneRow("Rfrom") = "" Then OneRow("Rfrom") = txtWRFrom.Text
            If OneRow("Rto") = "" Then OneRow("Rto") = txtWarrant.Text
            If OneRow("RatioExcercise") = "" Then OneRow("RatioExcercise") = txtWRExerPrice.Text
            If OneRow("RatioMP") = "" Then OneRow("RatioMP") = txtERAdjust.Text

            OneRow = Nothing

        End With

        With dgvWRBonus

            '//Refresh the result
            .DataSource = Nothing
            ' Rebinding the warrant bonus grid to WarrantDataTable refreshes it before it is
            ' filtered.
            .DataSource = WarrantDataTable


            ' Columns 0 to 10 are locked, as in the option bonus grid.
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


        ' Sorting is turned off so grid row indexes stay in bound order, which the index-based
        ' loops below rely on.
        For Each dtColumn In dgvWRBonus.Columns
            dtColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvWRBonus.Rows.Count > 0 Then

            ' The CurrencyManager is fetched so binding can be suspended before a row is hidden.
            cmWarrant = CType(Me.BindingContext.Item(dgvWRBonus.DataSource), CurrencyManager)


            For intBonusRow = 0 To cmWarrant.Count - 1
                GridWarrantBonusRows = dgvWRBonus.Rows.Item(intBonusRow)

                ' Unlike the option tab, rows are kept when their date in cell 4 is on or before
                ' the issue date, not only equal to it.
                If GridWarrantBonusRows.Cells.Item(3).Value = cboWRSub.Text And GridWarrantBonusRows.Cells.Item(4).Value <= CDate(dpIssueDate.Text) Then
                    GridWarrantBonusRows.Visible = True
                Else
                    cmWarrant.SuspendBinding()
                    GridWarrantBonusRows.Visible = False

                End If
            Next
        End If

        '//Compute Default Reconpute formula
        For intCount = 0 To dgvWRBonus.Rows.Count - 1
            If dgvWRBonus.Rows(intCount).Visible = True Then

                ' Cell 10 defaults to cell 8 only when it is null.
                If dgvWRBonus.Rows.Item(intCount).Cells(10).Value Is System.DBNull.Value Then
                    dgvWRBonus.Rows.Item(intCount).Cells(10).Value = dgvWRBonus.Rows.Item(intCount).Cells(8).Value
                End If

                If dgvWRBonus.Rows.Item(intCount).Cells(11).Value Is System.DBNull.Value Then

                    ' Cell 11 is computed only when null. Example: cell 9 = 3, From = 2, Warrant =
                    ' 3 gives 3 * 1.5 = 4.5, shown as "4.500000".
                    dgvWRBonus.Rows.Item(intCount).Cells(11).Value = CDbl(dgvWRBonus.Rows(intCount).Cells(9).Value * (CInt(txtWarrant.Text) / CInt(txtWRFrom.Text))).ToString("N6")

                End If
            End If
        Next


        '/////////////////Actual Warrant Excercise Price------------------
        With dgvWrExcerPrice

            '//Refresh the result
            .DataSource = Nothing
            ' The exercise-price grid is bound to WarrantEXDataTable and filtered with the same
            ' rule.
            .DataSource = WarrantEXDataTable

            ' Only columns 0 to 8 are locked, as in the option price grid.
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

        For Each dtPriceColumn In dgvWrExcerPrice.Columns
            dtPriceColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Uses its own CurrencyManager so hiding rows here does not depend on the bonus grid's
        ' binding state.
        If dgvWrExcerPrice.Rows.Count > 0 Then
            cmWarrantPrice = CType(Me.BindingContext.Item(dgvWrExcerPrice.DataSource), CurrencyManager)


            For intPriceRow = 0 To cmWarrantPrice.Count - 1
                GridWarrantPriceRows = dgvWrExcerPrice.Rows.Item(intPriceRow)

                ' The company name plus on-or-before issue date filter matches the warrant bonus
                ' grid.
                If GridWarrantPriceRows.Cells.Item(3).Value = cboWRSub.Text And GridWarrantPriceRows.Cells.Item(4).Value <= CDate(dpIssueDate.Text) Then
                    GridWarrantPriceRows.Visible = True
                Else

                    cmWarrantPrice.SuspendBinding()

                    GridWarrantPriceRows.Visible = False
                End If
            Next
        End If


        '//Compute Price formula       

        For intCount = 0 To dgvWrExcerPrice.Rows.Count - 1
            If dgvWrExcerPrice.Rows(intCount).Visible = True Then

                '//Default computation if previous value is NULL
                If dgvWrExcerPrice.Rows(intCount).Cells(9).Value Is System.DBNull.Value Then
                    ' A null price becomes cell 8 * the entered exercise price in four decimals,
                    ' for example 0.5 * 3 = "1.5000".
                    dgvWrExcerPrice.Rows(intCount).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(intCount).Cells(8).Value) * CDec(txtWRExerPrice.Text)).ToString("N4")
                Else
                    ' An existing price is kept and only reformatted to four decimals.
                    dgvWrExcerPrice.Rows(intCount).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(intCount).Cells(9).Value)).ToString("N4")
                End If

            End If
        Next


        ' Disables allocate and marks the subsidiary's ratio row as processed with "Re" = 1.
        btnWRAllocate.Enabled = False
        warrantTempRatioDataTable.Rows(intPosition).Item("Re") = 1


    End Sub


    Private Sub cboWRSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWRSub.Enter
        ' On entry, the current warrant subsidiary and its four input values are copied into
        ' form-level fields, before any new selection is made.
        strCboWrSub = cboWRSub.Text
        strWrFrom = txtWRFrom.Text
        strWrTo = txtWarrant.Text
        strWrExerPrice = txtWRExerPrice.Text
        strWrMrkPrice = txtERAdjust.Text
    End Sub

End Class
