' Runs the loan stock tab of the right issue form. The user picks a subsidiary and enters an
' existing (A) and a revised (B) conversion share count. The grid then shows that subsidiary's
' loan stock rows dated on or before the issue date, with a revised ratio of existing ratio × B /
' A. LoanStockTempDataTable holds one row per subsidiary with its Rfrom, Rto and Re values, and
' LoanStockDataTable is what dgvLS binds to. Load and Display fill the grid through SelectLSRight,
' and Recalculate rewrites it through LSRecalculate. Switching subsidiary reloads the text boxes
' from the stored row and can first recalculate the subsidiary being left, using values saved on
' Enter.
Imports LorviRix
Imports System.Drawing
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

#Region "Right Issue"
#End Region

#Region "Right Issue Section"

    ''' <summary>
    ''' Replaces LoanStockDataTable with what clsRevise returns for the current issue date; when
    ''' that is empty, the ratio inputs and Load are disabled so no ratio can be entered or loaded.
    ''' </summary>
    Private Sub LSRight()
        LoanStockDataTable = clsRevise.reviseLoanStockTable(LoanStockDataTable, dpIssueDate.Text)
        If LoanStockDataTable.Rows.Count = 0 Then
            txtLSFrom.Enabled = False : txtLSTo.Enabled = False : btnLSLoad.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Binds and filters the grid for the selected subsidiary and fills in only blank derived
    ''' values, so values already in the table are kept.
    ''' </summary>
    Private Sub SelectLSRight()
        Dim IND, i, rowcount As Int16
        Dim rowa As DataGridViewRow
        Dim TempDatatable As DataTable
        TempDatatable = LoanStockTempDataTable
        With TempDatatable
            ' When no SubName matches, i keeps its default of 0 and the first subsidiary row is
            ' the one updated below.
            For IND = 0 To .Rows.Count - 1
                If cboLSSub.Text = .Rows(IND).Item("SubName") Then
                    i = IND
                    Exit For
                End If
            Next
            With .Rows(i)
                ' Only blank Rfrom/Rto are filled, so a ratio already stored for this subsidiary
                ' wins over what is in the text boxes.
                If .Item("Rfrom") = "" Then : .Item("Rfrom") = txtLSFrom.Text : End If
                If .Item("Rto") = "" Then : .Item("Rto") = txtLSTo.Text : End If
            End With
        End With
        With dgvLS
            ' Clearing DataSource first forces a full rebind, which raises DataBindingComplete
            ' again.
            .DataSource = Nothing
            .DataSource = LoanStockDataTable
            ' Columns 0 to 10 are locked; column 11, the revised ratio, stays editable and goes
            ' through the CellValidating and CellEndEdit handlers.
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
        For Each col As DataGridViewColumn In dgvLS.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        If dgvLS.Rows.Count > 0 Then
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvLS.DataSource), CurrencyManager)
            For rowcount2 As Integer = 0 To cm.Count - 1
                rowa = dgvLS.Rows(rowcount2)
                ' A row is shown only when column 3 equals the subsidiary and the column 4 date is
                ' no later than the issue date.
                If rowa.Cells(3).Value = cboLSSub.Text And rowa.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    rowa.Visible = True
                Else
                    ' Binding is suspended before hiding because DataGridView will not hide the
                    ' row at the currency manager's current position while binding is active.
                    cm.SuspendBinding() : rowa.Visible = False
                End If
            Next
        End If
        For rowcount = 0 To dgvLS.Rows.Count - 1
            If dgvLS.Rows(rowcount).Visible = True Then
                ' A null column 10 is seeded from column 8.
                If dgvLS.Rows(rowcount).Cells(10).Value Is DBNull.Value Then
                    dgvLS.Rows(rowcount).Cells(10).Value = dgvLS.Rows(rowcount).Cells(8).Value
                End If
                If dgvLS.Rows(rowcount).Cells(11).Value Is DBNull.Value Then
                    ' A null column 11 becomes column 9 × B / A to six decimals, e.g. column 9 =
                    ' 2.5, A = 4, B = 5 gives 2.5 × 1.25 = "3.125000"; "/" is floating division
                    ' here.
                    dgvLS.Rows(rowcount).Cells(11).Value = CDbl(dgvLS.Rows(rowcount).Cells(9).Value * (CInt(txtLSTo.Text) / CInt(txtLSFrom.Text))).ToString("N6")
                End If
            End If
        Next
        ' Re = 1 is the same value SelectedIndexChanged and LSRecalculate give a subsidiary that
        ' has a ratio.
        btnLSLoad.Enabled = False
        LoanStockTempDataTable.Rows(i).Item("Re") = 1
    End Sub
    ''' <summary>
    ''' Saves the subsidiary and its A/B before the selection changes, so SelectedIndexChanged can
    ''' recalculate the subsidiary being left with its own values.
    ''' </summary>
    Private Sub cboLSSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.Enter
        strCboLSSub = cboLSSub.Text : strLSFrom = txtLSFrom.Text : strLSTo = txtLSTo.Text
    End Sub

    Private Sub cboLSSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLSSub.SelectedIndexChanged
        ' blnCboLSSub gates the whole handler, so selection changes while it is False do nothing.
        If blnCboLSSub = True Then
            Dim i, IND As Int16
            Dim strMsg, strMsg1 As String
            Dim TempDataTable As DataTable = LoanStockTempDataTable
            With TempDataTable
                If .Rows.Count > 0 Then
                    For IND = 0 To .Rows.Count - 1
                        If cboLSSub.Text = .Rows(IND).Item("SubName") Then
                            i = IND
                            Exit For
                        End If
                    Next
                    cboLSSub.SelectedValue = .Rows(i).Item("SubID")
                    ' The flags are cleared around each assignment so the TextChanged handlers do
                    ' not treat loading stored values as a user edit.
                    blnLSFrom = False : txtLSFrom.Text = CStr(.Rows(i).Item("Rfrom")) : blnLSFrom = True
                    blnLsTo = False : txtLSTo.Text = CStr(.Rows(i).Item("Rto")) : blnLsTo = True
                    ' The grid is emptied; the new subsidiary appears only after Load or Display.
                    dgvLS.Columns.Clear()
                    ' Recal disabled means no pending edit, so the buttons follow only the stored
                    ' values.
                    If btnLSRecal.Enabled = False Then
                        ' Load is enabled only when both values are blank; if just one is blank
                        ' the Else branch enables Display.
                        If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                            btnLSLoad.Enabled = True : btnLSRecal.Enabled = False : btnLSDisplay.Enabled = False
                            .Rows(i).Item("Re") = 0 : ShareChange = False
                        Else
                            btnLSLoad.Enabled = False : btnLSRecal.Enabled = False : btnLSDisplay.Enabled = True
                            .Rows(i).Item("Re") = 1 : ShareChange = False
                        End If
                    Else
                        ' Recal enabled means the previous subsidiary has edits not yet applied;
                        ' on Yes they are applied with the saved values and the grid cleared
                        ' afterwards.
                        If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                            btnLSLoad.Enabled = True
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                            If MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                            End If
                            btnLSRecal.Enabled = False : btnLSDisplay.Enabled = False
                            .Rows(i).Item("Re") = 0 : ShareChange = False
                        Else
                            btnLSLoad.Enabled = False
                            strMsg1 = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")
                            If MsgBox(strMsg1, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                            End If
                            btnLSRecal.Enabled = False : btnLSDisplay.Enabled = True
                            .Rows(i).Item("Re") = 1 : ShareChange = False
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub txtLSFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.MouseHover
        ToolTipRight.SetToolTip(txtLSFrom, "Please enter existing number of ordinary shares to which per value of loan stocks can be converted (''A'')")
        ToolTipRight.Active = True
    End Sub
    ''' <summary>
    ''' Only user edits reach clsRevisedTextChange, which receives the temp table, the subsidiary,
    ''' the new text, ShareChange and the Recal button.
    ''' </summary>
    Private Sub txtLSFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.TextChanged
        If blnLSFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSFrom.Text, ShareChange, btnLSRecal)
        End If
    End Sub
    Private Sub txtLSTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.MouseHover
        ToolTipRight.SetToolTip(txtLSTo, "Please enter revised number of ordinary shares to which per value of loan stocks can be converted (""B"")")
        ToolTipRight.Active = True
    End Sub
    Private Sub txtLSTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.TextChanged
        If blnLsTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSTo.Text, ShareChange, btnLSRecal)
        End If
    End Sub
    Private Sub btnLSRecal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.Click
        LSRecalculate(txtLSFrom.Text, txtLSTo.Text, cboLSSub.Text, False)
    End Sub
    ''' <summary>
    ''' Unlike SelectLSRight, this always stores the given A/B and overwrites column 11 on every
    ''' visible row. Validation runs in order: A blank or zero (which would divide by zero below),
    ''' then B blank, then A &gt; B, so any ratio applied has B ≥ A.
    ''' </summary>
    Private Sub LSRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        Dim IND, i, rowcount As Integer
        Dim TemPDataTable As DataTable
        Dim rowa As DataGridViewRow
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        Else
            ' Same lookup as SelectLSRight; with no SubName match the first row receives the
            ' values.
            TemPDataTable = LoanStockTempDataTable
            With TemPDataTable
                For IND = 0 To .Rows.Count - 1
                    If strSub = .Rows(IND).Item("SubName") Then
                        i = IND
                        Exit For
                    End If
                Next
                .Rows(i).Item("Rfrom") = strFrom
                .Rows(i).Item("Rto") = strTo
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
            For Each col As DataGridViewColumn In dgvLS.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            If dgvLS.Rows.Count > 0 Then
                Dim cm As CurrencyManager = CType(Me.BindingContext(dgvLS.DataSource), CurrencyManager)
                For rowcount = 0 To cm.Count - 1
                    rowa = dgvLS.Rows(rowcount)
                    If rowa.Cells(3).Value = strSub And rowa.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        rowa.Visible = True
                    Else
                        cm.SuspendBinding() : rowa.Visible = False
                    End If
                Next
            End If
            For rowcount = 0 To dgvLS.Rows.Count - 1
                If dgvLS.Rows(rowcount).Visible = True Then
                    ' Overwritten even when already set, e.g. column 9 = 1.2, A = 2, B = 3 gives
                    ' "1.800000".
                    dgvLS.Rows(rowcount).Cells(11).Value = CDbl(dgvLS.Rows(rowcount).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
                End If
            Next
            LoanStockTempDataTable.Rows(i).Item("Re") = 1 : ShareChange = False : btnLSRecal.Enabled = False
            ' Callers switching subsidiary pass True because the rebuilt grid still shows the
            ' subsidiary being left.
            If blnClearDGV = True Then dgvLS.Columns.Clear()
        End If
    End Sub
    Private Sub btnLSRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.MouseHover
        ToolTipRight.SetToolTip(btnLSRecal, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub
    ''' <summary>
    ''' Does nothing when no subsidiary is chosen; otherwise applies the same checks as
    ''' LSRecalculate before SelectLSRight.
    ''' </summary>
    Private Sub btnLSLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.Click
        If cboLSSub.Text <> "" Then
            If txtLSFrom.Text = "" OrElse (IsNumeric(txtLSFrom.Text) AndAlso CInt(txtLSFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle) : Exit Sub
            ElseIf txtLSTo.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle) : Exit Sub
            ElseIf CInt(txtLSFrom.Text) > CInt(txtLSTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle) : Exit Sub
            Else
                SelectLSRight()
            End If
        End If
    End Sub
    Private Sub btnLSLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.MouseHover
        ToolTipRight.SetToolTip(btnLSLoad, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    ''' <summary>
    ''' Display runs no checks; it is enabled only when stored A/B exist.
    ''' </summary>
    Private Sub btnLSDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSDisplay.Click
        SelectLSRight()
    End Sub
    Private Sub btnLSDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSDisplay.MouseHover
        ToolTipRight.SetToolTip(btnLSDisplay, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub
    Private Sub dgvLS_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLS.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvLS, e)
    End Sub
    ''' <summary>
    ''' Fires after each DataSource reassignment in SelectLSRight and LSRecalculate.
    ''' </summary>
    Private Sub dgvLS_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLS.DataBindingComplete
        clsRevisedDataGridView.ReviseLoanStockDataBinding(dgvLS)
    End Sub
    Private Sub dgvLS_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLS.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvLS, e)
    End Sub
    Private Sub LSpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LSpicbox.Click
        ' Keeps one child form in frmRightIssueLS, opened under this form's MDI parent and only
        ' reactivated on later clicks.
        If frmRightIssueLS Is Nothing Then
            Dim frmChild As New frmRightLS()
            frmChild.MdiParent = Me.MdiParent
            frmRightIssueLS = frmChild
            frmChild.Show()
        Else
            frmRightIssueLS.Activate()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Applies the same pattern to the option tables: each is revised for the issue date, and the
    ''' matching inputs are disabled when its result is empty.
    ''' </summary>
    Private Sub OptionRatio()
        OptionDataTable = clsRevise.reviseOptionTable(OptionDataTable, dpIssueDate.Text)
        OPtionEXDataTable = clsRevise.reviseOptionExercisePriceTable(OPtionEXDataTable, dpIssueDate.Text)
        If OptionDataTable.Rows.Count = 0 Then
            txtOptionFrom.Enabled = False : txtOptionTo.Enabled = False : btnOptBonus.Enabled = False
        End If
        If OPtionEXDataTable.Rows.Count = 0 Then
            txtOPAdjExer.Enabled = False : txtOPAdjMP.Enabled = False
        End If
    End Sub
End Class
