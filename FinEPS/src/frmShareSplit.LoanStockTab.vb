' Drives the loan stock tab of the share split form and part of the option tab, keeping a
' per-subsidiary ratio pair ("A" existing shares, "B" revised shares) in temporary tables and
' applying B / A to ratios shown in grids. Switching subsidiary in cboLSSub reloads that
' subsidiary's stored ratio into the text boxes and offers to recalculate the previously selected
' one if edits are pending. lsRecalculate stores the ratio, rebinds dgvLS, hides rows of other
' subsidiaries and writes revised ratios into column 11, while SelectOptionSplit does the same for
' the bonus and exercise price grids of one option issue. A "Re" column of 1 marks a
' temporary-table row whose ratio has been applied, and the blnLSFrom/blnLsTo flags stop
' programmatic text changes from being treated as user edits.
Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

#Region "Local Variable LoanStock"

#End Region

#Region "Local Variable LoanStock1"
#End Region

#Region "Local Variable Option2"
#End Region

#Region "Object Name ChangeEvent for LoanStock1 Tab"
    ''' <summary>
    ''' Runs only while blnCboLSSub is True, so programmatic changes to the combo's list or
    ''' selection can be ignored. It finds the temp-table row whose SubName equals the combo text;
    ''' if no name matches, the index stays 0 and the first row is used.
    ''' </summary>
    Private Sub cboLSSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.SelectedIndexChanged
        If blnCboLSSub = False Then
            Exit Sub
        End If
        Dim intLoanStockTemp As Short
        Dim intLoanStock As Short
        Dim strLoanStockRecaltemp As String
        Dim strLoanStockRecal As String
        With LoanStockTempDataTable
            If .Rows.Count > 0 Then
                For intLoanStock = 0 To .Rows.Count - 1
                    If cboLSSub.Text = .Rows(intLoanStock)("SubName") Then
                        intLoanStockTemp = intLoanStock
                        Exit For
                    End If
                Next
                ' The row's SubID becomes the combo value, so the selected item follows the row
                ' found by name.
                cboLSSub.SelectedValue = .Rows(intLoanStockTemp)("SubID")
                ' The flags are cleared around each assignment so txtLSFrom_TextChanged and
                ' txtLSTo_TextChanged skip their handling and the stored ratio is not treated as a
                ' new edit.
                blnLSFrom = False
                txtLSFrom.Text = CStr(.Rows(intLoanStockTemp)("Rfrom"))
                blnLSFrom = True
                blnLsTo = False
                txtLSTo.Text = CStr(.Rows(intLoanStockTemp)("Rto"))
                blnLsTo = True
                ' Removing the columns empties the grid, which would otherwise still show the
                ' previous subsidiary's rows.
                dgvLS.Columns.Clear()
                ' A disabled recalc button means no edit is pending for the previous subsidiary,
                ' so only the button states and the "Re" flag are reset. With both boxes empty,
                ' Load is offered; otherwise Display, since a ratio is already stored.
                If Me.btnLSRecal.Enabled = False Then
                    If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                        btnLSLoad.Enabled = True
                        btnLSRecal.Enabled = False
                        btnLSDisplay.Enabled = False
                        .Rows(intLoanStockTemp)("Re") = 0
                        ShareChange = False
                    Else
                        btnLSLoad.Enabled = False
                        btnLSRecal.Enabled = False
                        btnLSDisplay.Enabled = True
                        .Rows(intLoanStockTemp)("Re") = 1
                        ShareChange = False
                    End If
                Else
                    ' Edits are pending for the previous subsidiary, so the user is asked whether
                    ' to apply them before moving on.
                    If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                        btnLSLoad.Enabled = True
                        strLoanStockRecaltemp = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                        If MsgBox(strLoanStockRecaltemp, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                            ' The saved strLSFrom, strLSTo and strCboLSSub are passed instead of
                            ' the text boxes, which by now hold the newly selected subsidiary's
                            ' values. Passing True clears the grid afterwards because it would
                            ' show the previous subsidiary's rows.
                            lsRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                        End If
                        ' Whatever the answer, the pending state is dropped and the buttons are
                        ' set for the new subsidiary as in the branch above.
                        btnLSRecal.Enabled = False
                        btnLSDisplay.Enabled = False
                        .Rows(intLoanStockTemp)("Re") = 0
                        ShareChange = False
                    Else
                        btnLSLoad.Enabled = False
                        strLoanStockRecal = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                        If MsgBox(strLoanStockRecal, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                            lsRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                        End If
                        btnLSRecal.Enabled = False
                        btnLSDisplay.Enabled = True
                        .Rows(intLoanStockTemp)("Re") = 1
                        ShareChange = False
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub txtLSFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.MouseHover
        ToolTipSplit.SetToolTip(txtLSFrom, "Please enter existing number of ordinary shares to which per value of loan stocks can be converted (''A'')")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Skipped while blnLSFrom is False, that is, while the combo handler is filling the box.
    ''' Otherwise the new text, the table, the subsidiary name, ShareChange and the recalc button
    ''' are passed to the shared handler.
    ''' </summary>
    Private Sub txtLSFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.TextChanged
        If blnLSFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSFrom.Text, ShareChange, btnLSRecal)
        End If
    End Sub

    Private Sub txtLSTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.MouseHover
        ToolTipSplit.SetToolTip(txtLSTo, "Please enter revised number of ordinary shares to which per value of loan stocks can be converted (""B"")")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Mirrors txtLSFrom_TextChanged for the revised count "B", gated by blnLsTo.
    ''' </summary>
    Private Sub txtLSTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.TextChanged
        If blnLsTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSTo.Text, ShareChange, btnLSRecal)
        End If
    End Sub

    ''' <summary>
    ''' Recalculates with the values currently on screen, and leaves the grid visible so the result
    ''' can be checked.
    ''' </summary>
    Private Sub btnLSRecal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.Click
        lsRecalculate(txtLSFrom.Text, txtLSTo.Text, cboLSSub.Text, False)
    End Sub

    ''' <summary>
    ''' Validates the ratio, stores it against strSub in the temp table, then rebinds dgvLS and
    ''' writes each visible row's revised ratio as existing ratio * B / A. blnClearDGV clears the
    ''' grid at the end, for calls made while the screen already shows another subsidiary.
    ''' </summary>
    Private Sub lsRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        Dim intLoanStockTemp As Integer
        Dim intLoanStock As Integer
        Dim col As DataGridViewColumn
        Dim cm As CurrencyManager
        Dim r As DataGridViewRow
        Dim i As Integer

        ' "A" must be present and non-zero because it is the divisor. "B" must be present and no
        ' smaller than "A", so a ratio such as 2 to 1 is rejected with the "revised more than
        ' current" message.
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            If CInt(strFrom) > CInt(strTo) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                With LoanStockTempDataTable
                    ' If no SubName matches strSub, the index stays 0.
                    For intLoanStock = 0 To .Rows.Count - 1
                        If strSub = .Rows(intLoanStock)("SubName") Then
                            intLoanStockTemp = intLoanStock
                            Exit For
                        End If
                    Next
                    .Rows(intLoanStockTemp)("Rfrom") = strFrom
                    .Rows(intLoanStockTemp)("Rto") = strTo
                End With
                With dgvLS
                    ' Setting DataSource to Nothing first forces a full rebind, so the columns are
                    ' regenerated and DataBindingComplete fires again.
                    .DataSource = Nothing
                    .DataSource = LoanStockDataTable
                    ' Columns 0 to 10 are locked; column 11, which receives the revised ratio,
                    ' stays editable.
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
                ' Sorting is disabled so grid row indices stay in the same order as the currency
                ' manager positions used below.
                For Each col In dgvLS.Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                If dgvLS.Rows.Count > 0 Then
                    ' Only rows for strSub whose date in column 4 is on or before the issue date
                    ' stay visible. Binding is suspended before hiding a row because DataGridView
                    ' will not hide the row that holds the currency manager's current position.
                    cm = CType(Me.BindingContext.Item(dgvLS.DataSource), CurrencyManager)
                    For i = 0 To cm.Count - 1
                        r = dgvLS.Rows.Item(i)
                        If r.Cells(3).Value = strSub And r.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                            r.Visible = True
                        Else
                            cm.SuspendBinding()
                            r.Visible = False
                        End If
                    Next
                End If

                Dim m As Integer

                For m = 0 To dgvLS.Rows.Count - 1
                    If dgvLS.Rows.Item(m).Visible = True Then
                        ' Example: an existing ratio of 2.5 in column 9 with A = 2 and B = 3 gives
                        ' 2.5 * (3 / 2) = 3.75, stored as "3.750000". The / operator divides as
                        ' Double, so A = 3 and B = 4 keep the fraction.
                        dgvLS.Rows.Item(m).Cells(11).Value = CDbl(dgvLS.Rows.Item(m).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
                    End If
                Next

                ' The ratio has been applied, so the row is flagged, the pending-change state is
                ' cleared and the recalc button is disabled until the next edit.
                LoanStockTempDataTable.Rows(intLoanStockTemp)("Re") = 1
                ShareChange = False
                btnLSRecal.Enabled = False
                If blnClearDGV = True Then
                    dgvLS.Columns.Clear()
                End If
            End If
        End If
    End Sub

    Private Sub btnLSRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.MouseHover
        ToolTipSplit.SetToolTip(btnLSRecal, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Does nothing when no subsidiary is selected. Otherwise it applies the same A/B checks as
    ''' lsRecalculate to the text boxes before SelectLSSplit loads the grid.
    ''' </summary>
    Private Sub btnLSLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.Click
        If Not cboLSSub.Text = "" Then
            If txtLSFrom.Text = "" OrElse (IsNumeric(txtLSFrom.Text) AndAlso CInt(txtLSFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ElseIf txtLSTo.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                If CInt(txtLSFrom.Text) > CInt(txtLSTo.Text) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Else
                    SelectLSSplit()
                End If
            End If
        End If
    End Sub

    Private Sub btnLSLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.MouseHover
        ToolTipSplit.SetToolTip(btnLSLoad, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub

    ''' <summary>
    ''' Unlike Load, Display calls SelectLSSplit without validating, because it is enabled only when
    ''' a ratio is already stored for the subsidiary.
    ''' </summary>
    Private Sub btnLSDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSDisplay.Click
        SelectLSSplit()
    End Sub

    Private Sub btnLSDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSDisplay.MouseHover
        ToolTipSplit.SetToolTip(Me.btnLSDisplay, "Existing ratio * B / A ")
        ToolTipSplit.Active = True
    End Sub


    ''' <summary>
    ''' Editing and validation of grid cells, and the post-binding layout, are delegated to
    ''' clsRevisedDataGridView so all revised grids share the same rules.
    ''' </summary>
    Private Sub dgvLS_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLS.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvLS, e)
    End Sub

    Private Sub dgvLS_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLS.DataBindingComplete
        clsRevisedDataGridView.ReviseLoanStockDataBinding(dgvLS)
    End Sub

    Private Sub dgvLS_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLS.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvLS, e)
    End Sub

    ''' <summary>
    ''' One help window is kept in EPSLibrary.frmShareSplitLS. The first click creates it as a child
    ''' of this form's MDI parent; later clicks bring the existing window to the front.
    ''' </summary>
    Private Sub LSpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LSpicbox.Click
        If EPSLibrary.frmShareSplitLS Is Nothing Then
            EPSLibrary.frmShareSplitLS = New frmShareSplitLSHelp
            EPSLibrary.frmShareSplitLS.MdiParent = Me.MdiParent
            EPSLibrary.frmShareSplitLS.Show()

        Else
            EPSLibrary.frmShareSplitLS.Activate()
        End If
    End Sub
#End Region


#Region "Local Variable Option1"
    ''' <summary>
    ''' Refreshes the option and exercise price tables for the issue date picked on the form. An
    ''' empty table disables the inputs that feed it, so no ratio can be entered for options that do
    ''' not exist.
    ''' </summary>
    Private Sub OptionRatio()
        OptionDataTable = clsRevise.reviseOptionTable(OptionDataTable, dpIssueDate.Text)
        OPtionEXDataTable = clsRevise.reviseOptionExercisePriceTable(OPtionEXDataTable, dpIssueDate.Text)

        If OptionDataTable.Rows.Count = 0 Then
            txtOptionFrom.Enabled = False
            txtOptionTo.Enabled = False
            btnOptBonus.Enabled = False
        End If

        If OPtionEXDataTable.Rows.Count = 0 Then
            txtOPAdjExer.Enabled = False
            txtOPAdjMP.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Applies the ratio for the option issue selected in cboSub, whose text has the form
    ''' "SubName_IssueDate". The stored ratio row is filled from the text boxes, then the bonus and
    ''' exercise price grids are rebound and filtered to that issue, and missing revised values are
    ''' calculated.
    ''' </summary>
    Private Sub SelectOptionSplit()
        Dim intOP As Short
        Dim intOPTemp As Short
        Dim dcRow As DataRow
        Dim col As DataGridViewColumn
        Dim tempColme As String

        Dim tempDate As String
        Dim tempCol As String
        Dim strHead() As String
        Dim cm As CurrencyManager
        Dim r As DataGridViewRow
        Dim Q, t, islash As Integer
        Dim intSPLY As Integer

        With OptionTempRatioDataTable
            For intOP = 0 To .Rows.Count - 1
                ' The temp-table key is rebuilt in the same "name_date" form as the combo text,
                ' with the date formatted by EPSLibrary.strDateFormat so the strings compare
                ' equal. If nothing matches, the index stays 0.
                If cboSub.Text = .Rows(intOP)("SubName") & "_" & Format(CDate(.Rows(intOP)("IssueDate")), EPSLibrary.strDateFormat) Then
                    intOPTemp = intOP
                    Exit For
                End If
            Next

            dcRow = .Rows(intOPTemp)

            ' Only blank stored fields are filled, so a ratio saved earlier for this issue is kept
            ' rather than overwritten by the text boxes.
            If dcRow("Rfrom") = "" Then
                dcRow("Rfrom") = txtOptionFrom.Text
            End If

            If dcRow("RTo") = "" Then
                dcRow("RTo") = txtOptionTo.Text
            End If

            If dcRow("RatioExcercise") = "" Then
                dcRow("RatioExcercise") = txtOPAdjExer.Text
            End If

            If dcRow("RatioMP") = "" Then
                dcRow("RatioMP") = txtOPAdjMP.Text
            End If
        End With

        With dgvOPBonus
            .DataSource = Nothing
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

        For Each col In dgvOPBonus.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' The part before "_" is the subsidiary name. The date part is rebuilt with a four-digit
        ' year: for "15/06/21", the text up to the last "/" is "15/06/", and the year returned by
        ' CDate is appended, such as "15/06/2021".
        strHead = Split(Trim(cboSub.Text), "_")
        tempDate = strHead(1)

        islash = tempDate.LastIndexOf("/")
        tempCol = tempDate.Substring(0, CByte(islash.ToString) + 1)
        intSPLY = Year(CDate(tempDate))
        tempColme = tempCol + intSPLY.ToString

        ' The filter matches the name and this exact date, unlike the loan stock grid, which keeps
        ' all dates up to the issue date. Binding is suspended before hiding for the same
        ' current-row reason.
        If dgvOPBonus.Rows.Count > 0 Then
            cm = CType(Me.BindingContext.Item(dgvOPBonus.DataSource), CurrencyManager)
            For Q = 0 To cm.Count - 1
                r = dgvOPBonus.Rows.Item(Q)
                If r.Cells(3).Value = strHead(0) And r.Cells(4).Value = CDate(tempColme) Then
                    r.Visible = True
                Else
                    cm.SuspendBinding()
                    r.Visible = False
                End If
            Next
        End If

        ' Values already present are kept. An empty column 10 takes column 8's value, and an empty
        ' column 11 becomes column 9 * B / A to six decimals, using the option text boxes.
        For t = 0 To dgvOPBonus.Rows.Count - 1
            If dgvOPBonus.Rows.Item(t).Visible() = True Then
                If dgvOPBonus.Rows.Item(t).Cells(10).Value Is System.DBNull.Value Then
                    dgvOPBonus.Rows.Item(t).Cells(10).Value = dgvOPBonus.Rows.Item(t).Cells(8).Value
                End If
                If dgvOPBonus.Rows.Item(t).Cells(11).Value Is System.DBNull.Value Then
                    dgvOPBonus.Rows.Item(t).Cells(11).Value = CDbl(dgvOPBonus.Rows.Item(t).Cells(9).Value * (CInt(txtOptionTo.Text) / CInt(txtOptionFrom.Text))).ToString("N6")
                End If
            End If
        Next

        'Option Exercise Price
        With dgvOPPrice
            .DataSource = Nothing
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

        For Each col In dgvOPPrice.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The exercise price grid is filtered by the same name and date as the bonus grid.
        If dgvOPPrice.Rows.Count > 0 Then
            cm = CType(Me.BindingContext.Item(dgvOPPrice.DataSource), CurrencyManager)
            For Q = 0 To cm.Count - 1
                r = dgvOPPrice.Rows.Item(Q)
                If r.Cells(3).Value = strHead(0) And r.Cells(4).Value = CDate(tempColme) Then
                    r.Visible = True
                Else
                    cm.SuspendBinding()
                    r.Visible = False
                End If
            Next
        End If


        ' An empty revised price becomes the original price in column 8 times the adjustment
        ' factor. For example, 1.20 * 0.5 gives "0.6000". An existing value is only reformatted to
        ' four decimals.
        For Q = 0 To dgvOPPrice.Rows.Count - 1
            If dgvOPPrice.Rows.Item(Q).Visible() = True Then
                If dgvOPPrice.Rows.Item(Q).Cells(9).Value Is System.DBNull.Value Then
                    dgvOPPrice.Rows.Item(Q).Cells(9).Value = System.Convert.ToDouble(CDec(dgvOPPrice.Rows.Item(Q).Cells(8).Value) * CDec(txtOPAdjExer.Text)).ToString("N4")
                Else
                    dgvOPPrice.Rows.Item(Q).Cells(9).Value = System.Convert.ToDouble(CDec(dgvOPPrice.Rows.Item(Q).Cells(9).Value)).ToString("N4")
                End If
            End If
        Next

        ' The bonus button is disabled and the row flagged as applied, so the same issue is not
        ' processed twice.
        btnOptBonus.Enabled = False
        OptionTempRatioDataTable.Rows(intOPTemp)("Re") = 1
    End Sub

    ''' <summary>
    ''' Records the selection and all four inputs as they were on entering the combo, so they are
    ''' still available after the selection changes and the boxes show another issue's values.
    ''' </summary>
    Private Sub cboSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.Enter
        strCboOpSub = cboSub.Text
        strOpFrom = txtOptionFrom.Text
        strOpTo = txtOptionTo.Text
        strOpExerPrice = txtOPAdjExer.Text
        strOpMrkPrice = txtOPAdjMP.Text
    End Sub

#End Region

End Class
