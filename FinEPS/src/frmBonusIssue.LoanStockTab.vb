' Drives the loan stock and option tabs of the bonus issue form, where the user enters a current
' ratio A and a revised ratio B for a chosen subsidiary and the grids show existing ratios scaled
' by B / A. The entered values live in per-subsidiary temp tables (LoanStockTempDataTable,
' OptionTempRatioDataTable), whose "Re" column records whether a row has been applied (1) or still
' awaits entry (0). Each display routine rebinds its grid to the full source table, then hides the
' rows of other subsidiaries rather than filtering the table. The option combo's Enter handler
' snapshots the fields so that SelectedIndexChanged can offer to recalculate the previous
' subsidiary before switching.
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Imports FinEPS.clsLibrary
Imports FinEPS.EPSLibrary
Imports FinEPS.clsBonusIssueLibrary

Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies a new loan stock ratio for subsidiary strSub: it validates A and B, stores them in
    ''' the temp table, rebinds and filters dgvLS, and rewrites column 11 for the visible rows. A
    ''' must be non-zero and B must not be smaller than A, otherwise a message is shown and nothing
    ''' changes. When blnClearDGV is True the grid's columns are removed at the end, leaving it
    ''' empty after the tables are updated.
    ''' </summary>
    Private Sub LSRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, _
                              ByVal blnClearDGV As Boolean)

        Dim intPosition, intRow As Integer
        Dim column As DataGridViewColumn
        Dim dr As DataGridViewRow

        'Checking
        If strFrom = "" OrElse CInt(strFrom) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub

        ElseIf strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub

        ElseIf CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        'Change Loan Stock Temp Table Value
        With LoanStockTempDataTable
            ' Finds the temp row whose SubName equals strSub, so the revised values are kept per
            ' subsidiary.
            For intPosition = 0 To .Rows.Count - 1
                If strSub = .Rows(intPosition).Item("SubName") Then
                    intRow = intPosition
                    Exit For
                End If
            Next
            .Rows(intRow).Item("Rfrom") = strFrom
            .Rows(intRow).Item("Rto") = strTo
        End With


        'Revise Loan Stock Table in DGV
        With Me.dgvLS
            ' Setting DataSource to Nothing first forces the grid to rebuild its columns from
            ' LoanStockDataTable. This also matters after Columns.Clear from an earlier call.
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

        ' Sorting is disabled because later steps address rows by index, in the same order as the
        ' currency manager.
        For Each column In dgvLS.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Display Table
        If dgvLS.Rows.Count > 0 Then
            Dim CurMang As CurrencyManager
            Dim X As Integer
            CurMang = Me.BindingContext(dgvLS.DataSource)

            For X = 0 To CurMang.Count - 1
                dr = dgvLS.Rows(X)
                ' A row stays visible only if it belongs to strSub (column 3) and its date in
                ' column 4 is on or before the issue date picker's value.
                If dr.Cells(3).Value = strSub And dr.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    dr.Visible = True
                Else
                    ' Binding is suspended before hiding because a DataGridView will not hide the
                    ' row that is current in its currency manager while binding is active.
                    CurMang.SuspendBinding()
                    dr.Visible = False
                End If
            Next
        End If

        'Revise the Ratio
        Dim K As Integer
        For K = 0 To dgvLS.Rows.Count - 1
            If dgvLS.Rows(K).Visible = True Then
                Dim currCell As DataGridViewCell
                currCell = dgvLS.Rows(K).Cells(11)
                ' Column 11 is always recomputed from the existing ratio in column 9 times B / A.
                ' For example, 0.5 with A = 2 and B = 3 gives 0.5 * 1.5 = "0.750000" (six
                ' decimals).
                currCell.Value = CDbl(dgvLS.Rows(K).Cells(9).Value() * (CInt(strTo) / CInt(strFrom))).ToString("N6")
            End If
        Next

        'Change LS Temp Value
        LoanStockTempDataTable.Rows(intRow).Item("Re") = 1
        ' Clearing ShareChange and disabling the recalculate button mark the entered values as
        ' applied. The text-change handlers re-enable the button through
        ' RevisedNonOptionTabTextChange.
        ShareChange = False

        'Disable Recalculate Button
        btnLSRecal.Enabled = False

        If blnClearDGV = True Then
            dgvLS.Columns.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Explains the formula the recalculate button applies.
    ''' </summary>
    Private Sub btnLSRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.MouseHover
        ToolTipBonus.SetToolTip(btnLSRecal, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    Private Sub btnLSDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLSDisplay.Click
        SelectLSBonus()
    End Sub

    Private Sub txtLSFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.MouseHover
        ToolTipBonus.SetToolTip(txtLSFrom, "Please enter existing number of ordinary shares to which per value of loan stocks can be converted (''A'')")
        ToolTipBonus.Active = True
    End Sub

    ''' <summary>
    ''' Only while blnLSFrom is True are edits passed on, letting the shared helper update the temp
    ''' table, ShareChange and the recalculate button.
    ''' </summary>
    Private Sub txtLSFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.TextChanged
        If blnLSFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSFrom.Text, ShareChange, btnLSRecal)
        End If
    End Sub

    Private Sub txtLSTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.MouseHover
        ToolTipBonus.SetToolTip(txtLSTo, "Please enter revised number of ordinary shares to which per value of loan stocks can be converted (''B'')")
        ToolTipBonus.Active = True
    End Sub

    Private Sub txtLSTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.TextChanged
        If blnLsTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSTo.Text, ShareChange, btnLSRecal)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a subsidiary selected. In insert mode it checks that A and B are filled
    ''' and that A does not exceed B before loading. In update mode it loads straight away, and in
    ''' any other mode it does nothing.
    ''' </summary>
    Private Sub btnLSLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.Click
        If cboLSSub.Text <> "" Then
            If gintMode = EPSLibrary.FormMode.md_Insert Then

                If txtLSFrom.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                ElseIf txtLSTo.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                ElseIf CInt(txtLSFrom.Text) > CInt(txtLSTo.Text) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If

                SelectLSBonus()
            ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
                SelectLSBonus()
            End If
        End If
    End Sub

    Private Sub btnLSLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.MouseHover
        ToolTipBonus.SetToolTip(btnLSLoad, "Existing ratio * B / A ")
        ToolTipBonus.Active = True
    End Sub

    Private Sub dgvLS_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLS.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvLS, e)
    End Sub

    Private Sub dgvLS_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLS.DataBindingComplete
        clsRevisedDataGridView.ReviseLoanStockDataBinding(dgvLS)
    End Sub

    Private Sub dgvLS_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLS.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvLS, e)
    End Sub

    ''' <summary>
    ''' Keeps one help window as an MDI child: it is created and remembered in frmBonusLS on the
    ''' first click, and later clicks only bring it to the front.
    ''' </summary>
    Private Sub LSpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LSpicbox.Click
        If frmBonusLS Is Nothing Then
            Dim frm As New frmBonusIssueLSHelp
            frm.MdiParent = Me.MdiParent()
            frmBonusLS = frm
            frm.Show()
        Else
            frmBonusLS.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Revises both option tables against the issue date, then disables the ratio inputs and bonus
    ''' button when there is no option row, and the price-adjustment inputs when there is no
    ''' exercise-price row.
    ''' </summary>
    Private Sub OptionRatio()
        'Convert 9999-12-31 to Current Date in OptionDataTable
        OptionDataTable = clsRevise.reviseOptionTable(OptionDataTable, dpIssueDate.Text)
        OPtionEXDataTable = clsRevise.reviseOptionExercisePriceTable(OPtionEXDataTable, dpIssueDate.Text)

        'If OptionRatio Table Has Nothing
        If OptionDataTable.Rows.Count = 0 Then
            txtOptionFrom.Enabled = False
            txtOptionTo.Enabled = False
            btnOptBonus.Enabled = False
        End If
        If OPtionEXDataTable.Rows.Count = 0 Then
            txtOPAdjMP.Enabled = False
            txtOPAdjExer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the option ratio grid and the exercise price grid for the subsidiary and issue date
    ''' chosen in cboSub. Values already computed are kept; only empty cells are filled from the
    ''' text boxes. A zero A is rejected only when the text is numeric.
    ''' </summary>
    Private Sub SelectOptionBonus()
        If IsNumeric(txtOptionFrom.Text) AndAlso CInt(txtOptionFrom.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        'Change Option Temp Table Value
        Dim intPosition, intRow As Int16

        With OptionTempRatioDataTable
            For intPosition = 0 To .Rows.Count - 1
                ' Combo items have the form SubName_IssueDate, with the date formatted by
                ' strDateFormat, so the temp row is matched by rebuilding that text.
                If cboSub.Text = .Rows(intPosition).Item("SubName") & "_" & Format(CDate(.Rows(intPosition).Item("IssueDate")), strDateFormat) Then
                    intRow = intPosition
                    Exit For
                End If
            Next

            With .Rows(intRow)
                ' Only empty stored fields are overwritten, so values saved earlier for this
                ' subsidiary survive a second display.
                If .Item("Rfrom") = "" Then
                    .Item("Rfrom") = txtOptionFrom.Text
                End If
                If .Item("RTo") = "" Then
                    .Item("RTo") = txtOptionTo.Text
                End If
                If .Item("RatioExcercise") = "" Then
                    .Item("RatioExcercise") = txtOPAdjExer.Text
                End If
                If .Item("RatioMP") = "" Then
                    .Item("RatioMP") = txtOPAdjMP.Text
                End If
            End With
        End With

        '(1)
        'Revise Option Table in DGV - ratio
        With Me.dgvOPBonus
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

        Dim column As DataGridViewColumn
        For Each column In dgvOPBonus.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Display Table - ratio
        Dim strTemp() As String = Split(Trim(cboSub.Text), "_")
        Dim strSub As String
        strSub = strTemp(0)
        Dim strShareClass As String
        strShareClass = strTemp(1)
        Dim strIssueDate As String
        strIssueDate = strShareClass

        If dgvOPBonus.Rows.Count > 0 Then
            Dim CurMang As CurrencyManager
            Dim dr As DataGridViewRow
            Dim X As Integer
            CurMang = Me.BindingContext(dgvOPBonus.DataSource)

            For X = 0 To CurMang.Count - 1
                dr = dgvOPBonus.Rows(X)
                ' Unlike the loan stock tab, option rows must match the issue date exactly, not
                ' fall on or before it.
                If dr.Cells(3).Value = strSub And dr.Cells(4).Value = CDate(strIssueDate) Then
                    dr.Visible = True
                Else
                    CurMang.SuspendBinding()
                    dr.Visible = False
                End If
            Next

        End If

        Dim i As Int16
        For i = 0 To dgvOPBonus.Rows.Count - 1
            If dgvOPBonus.Rows(i).Visible = True Then
                ' A missing value in column 10 is defaulted from column 8 of the same row.
                If dgvOPBonus.Rows(i).Cells(10).Value Is DBNull.Value Then
                    dgvOPBonus.Rows(i).Cells(10).Value = dgvOPBonus.Rows(i).Cells(8).Value
                End If

                If dgvOPBonus.Rows(i).Cells(11).Value Is DBNull.Value Then
                    Dim currCell As DataGridViewCell
                    currCell = dgvOPBonus.Rows(i).Cells(11)
                    ' Column 11 is computed as column 9 * B / A only when it is still empty, so
                    ' existing revised ratios are not overwritten.
                    currCell.Value = CDbl(dgvOPBonus.Rows(i).Cells(9).Value() * (CInt(txtOptionTo.Text) / CInt(txtOptionFrom.Text))).ToString("N6")
                End If

            End If
        Next

        '(2)
        'Revise Option Table in DGV - Price
        With Me.dgvOPPrice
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

        Dim column2 As DataGridViewColumn
        For Each column2 In dgvOPPrice.Columns
            column2.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Display Table - Price
        If dgvOPPrice.Rows.Count > 0 Then
            Dim CurMang As CurrencyManager
            Dim dr As DataGridViewRow
            Dim X As Integer
            CurMang = Me.BindingContext(dgvOPPrice.DataSource)

            For X = 0 To CurMang.Count - 1
                dr = dgvOPPrice.Rows(X)
                If dr.Cells(3).Value = strSub And dr.Cells(4).Value = CDate(strIssueDate) Then
                    dr.Visible = True
                Else
                    CurMang.SuspendBinding()
                    dr.Visible = False
                End If
            Next
        End If

        For i = 0 To dgvOPPrice.Rows.Count - 1
            If dgvOPPrice.Rows(i).Visible = True Then
                If dgvOPPrice.Rows(i).Cells(9).Value Is DBNull.Value Then
                    Dim currCell As DataGridViewCell
                    currCell = dgvOPPrice.Rows(i).Cells(9)
                    ' An empty adjusted price becomes column 8 times the exercise adjustment
                    ' factor. For example, 1.20 * 0.8 = "0.9600"; an existing value is only
                    ' reformatted to four decimals.
                    currCell.Value = CDbl(CDec(dgvOPPrice.Rows(i).Cells(8).Value) * CDec(txtOPAdjExer.Text)).ToString("N4")
                Else
                    Dim currCell As DataGridViewCell
                    currCell = dgvOPPrice.Rows(i).Cells(9)
                    currCell.Value = CDbl(CDec(dgvOPPrice.Rows(i).Cells(9).Value)).ToString("N4")
                End If
            End If
        Next

        'Disable Button Option Bonus
        btnOptBonus.Enabled = False
        'Change OptionTemp Table Value
        OptionTempRatioDataTable.Rows(intRow).Item("Re") = 1

    End Sub

    ''' <summary>
    ''' Snapshots the current combo text and the four option inputs before the user can change the
    ''' selection. SelectedIndexChanged uses them to recalculate the subsidiary being left.
    ''' </summary>
    Private Sub cboSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.Enter
        strCboOpSub = cboSub.Text
        strOpFrom = txtOptionFrom.Text
        strOpTo = txtOptionTo.Text
        strOpExerPrice = txtOPAdjExer.Text
        strOpMrkPrice = txtOPAdjMP.Text

    End Sub

    ''' <summary>
    ''' Runs only while blnCboSub is True. It loads the stored values for the newly chosen
    ''' subsidiary and clears both option grids. It then sets the buttons and the "Re" flag
    ''' according to whether the new subsidiary has any saved input.
    ''' </summary>
    Private Sub cboSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.SelectedIndexChanged
        If blnCboSub = True Then
            Dim intPosition, intRow As Int16
            Dim objDT As DataTable
            objDT = OptionTempRatioDataTable
            Dim strTemp() As String
            Dim strSub As String
            Dim strIssueDate As String
            Dim strCboSub As String

            'Copied Check
            If objDT.Rows.Count > 0 Then
                For intPosition = 0 To objDT.Rows.Count - 1
                    If cboSub.Text = objDT.Rows(intPosition).Item("SubName") & "_" & Format(CDate(objDT.Rows(intPosition).Item("IssueDate")), strDateFormat) Then
                        intRow = intPosition
                        Exit For
                    End If
                Next

                cboSub.SelectedValue = objDT.Rows(intRow).Item("SubID")
                cboSub.SelectedValue = objDT.Rows(intRow).Item("IssueDate")

                ' Each guard flag is lowered while the text box is filled from the table, so its
                ' own change handler does not treat the load as a user edit.
                blnOpFrom = False
                txtOptionFrom.Text = objDT.Rows(intRow).Item("Rfrom")
                blnOpFrom = True

                blnOpTo = False
                txtOptionTo.Text = objDT.Rows(intRow).Item("Rto")
                blnOpTo = True

                blnOpExerPrice = False
                txtOPAdjExer.Text = objDT.Rows(intRow).Item("RatioExcercise")
                blnOpExerPrice = True

                blnOpMrkPrice = False
                txtOPAdjMP.Text = objDT.Rows(intRow).Item("RatioMP")
                blnOpMrkPrice = True

                dgvOPBonus.Columns.Clear()
                dgvOPPrice.Columns.Clear()

                ' A disabled recalculate button means the subsidiary being left has no pending
                ' edits, so no prompt is needed. Blank inputs re-enable the bonus button with Re =
                ' 0; otherwise Display is enabled with Re = 1.
                If btnOPRecal.Enabled = False Then
                    If (txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "") Then
                        btnOptBonus.Enabled = True
                        btnOPRecal.Enabled = False
                        btnOPDisplay.Enabled = False
                        objDT.Rows(intRow).Item("Re") = 0
                    Else
                        btnOptBonus.Enabled = False
                        btnOPRecal.Enabled = False
                        btnOPDisplay.Enabled = True
                        objDT.Rows(intRow).Item("Re") = 1
                    End If
                Else
                    If (txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" And txtOPAdjMP.Text = "") Then
                        btnOptBonus.Enabled = True
                        ' The snapshot taken on Enter names the previous subsidiary. Its date part
                        ' is reformatted with formatDate for the yes/no prompt.
                        strTemp = Split(Trim(strCboOpSub), "_")
                        strSub = strTemp(0)
                        strIssueDate = formatDate(strTemp(1))
                        strCboSub = clsYesNo.strClsYesNoRecalculateRevised(strSub, strIssueDate)
                        If MsgBox(strCboSub, MsgBoxStyle.Critical + vbYesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                            ' On Yes, the previous subsidiary is recalculated with its snapshotted
                            ' values, passing True so the option grids end up cleared for the new
                            ' selection.
                            OptionRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                        End If
                        btnOPRecal.Enabled = False
                        btnOPDisplay.Enabled = False
                        objDT.Rows(intRow).Item("Re") = 0
                    Else
                        btnOptBonus.Enabled = False
                        strTemp = Split(Trim(strCboOpSub), "_")
                        strSub = strTemp(0)
                        strIssueDate = formatDate(strTemp(1))
                        strCboSub = clsYesNo.strClsYesNoRecalculateRevised(strSub, strIssueDate)
                        If MsgBox(strCboSub, MsgBoxStyle.Critical + vbYesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                            OptionRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                        End If
                        btnOPRecal.Enabled = False
                        btnOPDisplay.Enabled = True
                        objDT.Rows(intRow).Item("Re") = 1
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the current selection from the text boxes and keeps the grids showing the
    ''' result (False).
    ''' </summary>
    Private Sub btnOPRecal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPRecal.Click
        OptionRecalculate(txtOptionFrom.Text, txtOptionTo.Text, txtOPAdjExer.Text, txtOPAdjMP.Text, cboSub.Text, False)
    End Sub
End Class
