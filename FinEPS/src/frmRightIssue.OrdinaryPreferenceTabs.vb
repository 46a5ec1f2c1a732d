' Handles the ordinary and preference share tabs of the right-issue form, where the user enters a
' ratio A to B and the grids show the resulting figures. On the ordinary tab, Load fetches the
' rows for the issue date and sets each row's right-issue column to existing shares times A
' divided by B, while Recalculate repeats that arithmetic on the rows already shown; the field
' intChange decides when Recalculate is offered again. On the preference tab, ratios are kept per
' subsidiary in PreferenceTempDataTable (columns Rfrom, Rto and Re), while dgvPref binds to
' PreferenceDataTable and shows only the chosen subsidiary's rows dated on or before the issue
' date. Entering the subsidiary combo saves the current selection and ratios, so a pending edit
' can be recalculated for that subsidiary before the newly chosen one loads. The blnPrefRatioFrom
' and blnPrefRatioTo flags keep ratio text loaded by code from counting as a user edit.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Drawing.Printing
#End Region

Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region

#Region "Detail"
    Private Sub tbcDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcDetail.Click
        clsRevise.revisedDetailTabClick(tbcDetail, dgvRightIssue.Rows.Count, txtRatioFrom.Text, txtRatioTo.Text, btnLoad.Text.ToLower)
    End Sub

    Private Sub selectRight()
        ' Rebinds dgvRightIssue to the rows clsRevise returns for the current issue date. Any
        ' values typed into the grid are replaced, which is why only the Load path calls this.
        clsRevise.revisedOrdSelect(dpIssueDate.Text, "RightIssue", dgvRightIssue)
    End Sub

#Region "Ordinary tab"
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ordCalculate(True)
    End Sub

    Private Sub btnLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.MouseHover
        ToolTipRight.SetToolTip(btnLoad, "Number of existing shares * A / B")
        ToolTipRight.Active = True
    End Sub

    Private Sub dgvRightIssue_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRightIssue.CellEndEdit
        ' The shared handler runs first, and the right-issue total in lblRight is then rebuilt
        ' from column 7, so the label follows values the user edits by hand.
        clsRevisedDataGridView.revisedOrdDataGridCellEndEditAndCellValidated(dgvRightIssue, "RightIssue", e)

        clsLibrary.calculateBonus(dgvRightIssue, lblRight, 7)
    End Sub

    Private Sub dgvRightIssue_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRightIssue.CellValidated
        ' Runs the same shared routine as CellEndEdit, so each committed cell passes through it on
        ' both events.
        clsRevisedDataGridView.revisedOrdDataGridCellEndEditAndCellValidated(dgvRightIssue, "RightIssue", e)
    End Sub

    Private Sub dgvRightIssue_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvRightIssue.CellValidating
        clsRevisedDataGridView.revisedOrdDataGridCellValidating(dgvRightIssue, "RightIssue", e)
    End Sub

    Private Sub dgvRightIssue_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvRightIssue.DataBindingComplete
        With dgvRightIssue
            ' ID, Trans, TID, ShareNumber, OriIssueDate and TypeName stay bound to the grid but
            ' hidden. Code that reads cells by index still counts these columns.
            .Columns("ID").Visible = False
            .Columns("Trans").Visible = False
            .Columns("TID").Visible = False
            .Columns("ShareNumber").Visible = False

            .Columns("Type").HeaderText = "Type of Securities"
            .Columns("Type").Width = 300

            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 100
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("TOTAL").HeaderText = "Number Of Existing Share"
            .Columns("TOTAL").Width = 145
            ' N0 shows whole numbers with thousands separators, matching the format ordCalculate
            ' writes into the right-issue cells.
            .Columns("TOTAL").DefaultCellStyle.Format = "N0"
            .Columns("TOTAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("RightIssue").HeaderText = "Right Issue"
            .Columns("RightIssue").Width = 145
            .Columns("RightIssue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("OriIssueDate").Visible = False
            .Columns("TypeName").Visible = False
        End With
    End Sub

    Private Sub btnOrdReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrdReCal.Click
        ordCalculate(False)
    End Sub

    ''' <summary>
    ''' Shared by Load (blnReCal True) and Recalculate (False). Load reloads the grid and refreshes
    ''' the existing-share total; Recalculate only reapplies the ratio to the rows already in the
    ''' grid, so manual edits to column 6 are kept.
    ''' </summary>
    Private Sub ordCalculate(ByVal blnReCal As Boolean)
        If txtRatioFrom.Text = "" OrElse Not IsNumeric(txtRatioFrom.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        ' A zero B is refused here because B is the divisor on the per-row calculation below.
        If txtRatioTo.Text = "" OrElse Not IsNumeric(txtRatioTo.Text) OrElse CInt(txtRatioTo.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        ' The ratio is rejected when A is greater than B. Both boxes have been checked above to
        ' hold numbers.
        If CInt(txtRatioFrom.Text) > CInt(txtRatioTo.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

        Else
            If blnReCal = True Then
                ' Reloading comes after validation, so a rejected ratio leaves the grid as it was.
                Call selectRight()
            End If

            Dim Index As Int16
            Dim dblValue As Double

            With dgvRightIssue
                If .Rows.Count >= 0 Then
                    For Index = 0 To .Rows.Count - 1
                        With .Rows(Index)
                            ' The ratio texts are converted to numbers by late binding. Example:
                            ' 1,000 existing shares with A = 1 and B = 3 give 333.33, stored as
                            ' "333" because N0 rounds to a whole number.
                            dblValue = (.Cells(6).Value * txtRatioFrom.Text) / txtRatioTo.Text
                            .Cells(7).Value = dblValue.ToString("N0")
                        End With
                    Next Index
                End If
                If blnReCal = True Then
                    ' Only Load refreshes the existing-share label from column 6. Recalculate
                    ' leaves it alone because it keeps the same rows.
                    Call clsLibrary.CalculateExisting(dgvRightIssue, lblNoExisting, 6)
                End If
                ' The right-issue total is rebuilt on both paths, since column 7 has just been
                ' rewritten.
                clsLibrary.calculateBonus(dgvRightIssue, lblRight, 7)
                clsLibrary.NotAllowDGvSort(dgvRightIssue)
            End With

            If blnReCal = True Then
                ' Disabling the button that was pressed stops the same calculation from running
                ' twice. Recalculate is enabled again only by a ratio edit, through the
                ' TextChanged handlers.
                btnLoad.Enabled = False
            Else
                btnOrdReCal.Enabled = False
            End If

            ' intChange = 1 marks that a calculation has run. The ratio TextChanged handlers look
            ' for this value before they re-enable Recalculate.
            intChange = 1

        End If
    End Sub

    Private Sub btnOrdReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrdReCal.MouseHover
        ToolTipRight.SetToolTip(btnOrdReCal, "Number of existing shares * A / B")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtRatioFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioFrom.MouseHover
        ToolTipRight.SetToolTip(txtRatioFrom, "Please enter number of new share (""A"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtRatioFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatioFrom.TextChanged
        ' Only the first non-empty edit after a calculation acts: the state moves from 1 to 2 and
        ' Recalculate is enabled. Later keystrokes find state 2 and do nothing more.
        If Not (txtRatioFrom.Text = "") And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub txtRatioTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioTo.MouseHover
        ToolTipRight.SetToolTip(txtRatioTo, "Please enter number of existing  ordinary share (""B"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtRatioTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatioTo.TextChanged
        ' Mirrors txtRatioFrom_TextChanged, so an edit to either ratio box re-enables Recalculate.
        If Not (txtRatioTo.Text = "") And intChange = 1 Then
            intChange = 2
            btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub OrdPicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrdPicbox.Click
        ' The help form is kept in a shared EPSLibrary field so only one copy opens. A second
        ' click brings that copy forward instead of creating another.
        If EPSLibrary.frmRightOrd Is Nothing Then
            Dim frmRightOrdHelp As New frmRightOrdHelp
            ' The help form becomes a child of this form's MDI parent, so it opens inside the same
            ' main window.
            frmRightOrdHelp.MdiParent = Me.MdiParent
            EPSLibrary.frmRightOrd = frmRightOrdHelp
            frmRightOrdHelp.Show()
        Else
            EPSLibrary.frmRightOrd.Activate()
        End If
    End Sub
#End Region

#Region "Alt Order tab"

#Region "Preference Right"

    Private Sub PreferenceRight()

        ' The preference table is rebuilt for the current issue date. The result replaces the
        ' form's PreferenceDataTable, which the preference grid later binds to.
        PreferenceDataTable = clsRevise.revisePreferenceTable(PreferenceDataTable, dpIssueDate.Text)

        'Disable the entry controls when there is no preference share
        If PreferenceDataTable.Rows.Count = 0 Then
            txtPrefFrom.Enabled = False
            txtPrefTo.Enabled = False
            btnConv.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' No ratio validation happens here. btnConv_Click validates before calling this, and the cell
    ''' 11 step below skips non-numeric ratios, which covers the call from btnPrefDisplay.
    ''' </summary>
    Private Sub selectPrefRight()

        Dim Index As Int16
        Dim TempIndex As Int16

        With PreferenceTempDataTable
            'The loop is getting the array index of the data table, which can use to update the
            'ratio "From" and ration "To" in case if it is blank
            For Index = 0 To .Rows.Count - 1
                ' If no row's SubName matches the combo text, TempIndex keeps its default of 0, so
                ' the first subsidiary's row is the one updated.
                If cboPrefSub.Text = .Rows(Index)("SubName") Then
                    TempIndex = Index
                    Exit For
                End If
            Next Index

            With .Rows(TempIndex)
                ' Saved ratios are filled in only when blank, so a ratio already stored for the
                ' subsidiary is kept. prefRecalculate, by contrast, always overwrites them.
                If .Item("Rfrom") = "" Then
                    .Item("Rfrom") = txtPrefFrom.Text
                End If

                If .Item("Rto") = "" Then
                    .Item("Rto") = txtPrefTo.Text
                End If

            End With
        End With

        With dgvPref
            ' Clearing the data source first makes the grid regenerate its columns from
            ' PreferenceDataTable, since SelectedIndexChanged may already have cleared them.
            .DataSource = Nothing
            .DataSource = PreferenceDataTable
            ' Columns 0 to 10 are locked and column 11 is left editable. Column 11 holds the
            ' revised value computed below.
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

        For Each column As DataGridViewColumn In dgvPref.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Control the visibility of the row
        With dgvPref
            If .Rows.Count > 0 Then
                Dim cmBrokerage As CurrencyManager = CType(BindingContext(.DataSource), CurrencyManager)

                For RowIndex As Integer = 0 To cmBrokerage.Count - 1
                    Dim dgvr As DataGridViewRow = dgvPref.Rows(RowIndex)
                    If dgvr.Cells(3).Value = cboPrefSub.Text And _
                       dgvr.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        dgvr.Visible = True
                    Else
                        ' A DataGridView will not hide the row at the CurrencyManager's current
                        ' position, so binding is suspended before a row is hidden. A row shows
                        ' only if its subsidiary (cell 3) matches and its date (cell 4) is on or
                        ' before the issue date.
                        cmBrokerage.SuspendBinding()
                        dgvr.Visible = False
                    End If
                Next RowIndex
            End If
        End With


        For Index = 0 To dgvPref.Rows.Count - 1
            If dgvPref.Rows(Index).Visible = True Then
                ' An empty cell 10 is filled from cell 8 of the same row. Cells that already hold
                ' a value are not changed.
                If dgvPref.Rows(Index).Cells(10).Value Is DBNull.Value Then
                    dgvPref.Rows(Index).Cells(10).Value = dgvPref.Rows(Index).Cells(8).Value
                End If
                If dgvPref.Rows(Index).Cells(11).Value Is DBNull.Value AndAlso _
                   IsNumeric(txtPrefTo.Text) AndAlso IsNumeric(txtPrefFrom.Text) Then
                    Dim dblValue As Double
                    ' Cell 11 is cell 9 times B / A, and only empty cells are filled. Example: 0.5
                    ' with A = 2 and B = 3 gives 0.75, stored as "0.750000" because N6 keeps six
                    ' decimals.
                    dblValue = dgvPref.Rows(Index).Cells(9).Value * (CInt(txtPrefTo.Text) / CInt(txtPrefFrom.Text))
                    dgvPref.Rows(Index).Cells(11).Value = dblValue.ToString("N6")
                End If
            End If

        Next Index

        ' Conversion is turned off once the subsidiary is displayed. Re = 1 then marks it as done
        ' in the temp table, which SelectedIndexChanged reads back when the user returns to it.
        btnConv.Enabled = False

        PreferenceTempDataTable.Rows(TempIndex)("Re") = 1


    End Sub

    Private Sub cboPrefSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrefSub.Enter
        ' The subsidiary and ratio texts are saved before the selection changes.
        ' SelectedIndexChanged needs them to recalculate the subsidiary the user is leaving,
        ' because by then the combo and text boxes show the new one.
        strCboPrefSub = cboPrefSub.Text
        strPrefRatioFrom = txtPrefFrom.Text
        strPrefRatioTo = txtPrefTo.Text
    End Sub

    Private Sub cboPrefSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrefSub.SelectedIndexChanged
        ' blnCboPrefSub lets the owner of the form turn this handler off, for example while the
        ' combo is being filled.
        If blnCboPrefSub = True Then
            Dim Index As Short
            Dim TempIndex As Short
            Dim strRecalculate As String
            Dim strRecalculate2 As String

            With PreferenceTempDataTable
                If .Rows.Count > 0 Then
                    For Index = 0 To .Rows.Count - 1
                        If cboPrefSub.Text = .Rows(Index)("SubName") Then
                            TempIndex = Index
                            Exit For
                        End If
                    Next Index

                    ' SelectedValue is set from the matched row's SubID. As with the other
                    ' lookups, a missing SubName falls back to row 0.
                    cboPrefSub.SelectedValue = .Rows(TempIndex)("SubID")

                    ' The flag is cleared around the assignment so txtPrefFrom_TextChanged ignores
                    ' this load and does not mark the subsidiary as edited. The same pattern
                    ' guards txtPrefTo below.
                    blnPrefRatioFrom = False
                    txtPrefFrom.Text = .Rows(TempIndex)("Rfrom")
                    blnPrefRatioFrom = True

                    blnPrefRatioTo = False
                    txtPrefTo.Text = .Rows(TempIndex)("Rto")
                    blnPrefRatioTo = True

                    ' The grid's columns are removed whenever the subsidiary changes. The previous
                    ' subsidiary's rows are not shown until Display or Conversion is pressed.
                    dgvPref.Columns.Clear()

                    ' A disabled Recalculate button means the subsidiary being left has no pending
                    ' edit, so no prompt is needed. The buttons are set only from whether the new
                    ' subsidiary has saved ratios.
                    If btnPrefReCal.Enabled = False Then
                        ' Both ratios blank means the subsidiary was never converted: Conversion
                        ' is offered and Re is 0. Any saved ratio offers Display instead and sets
                        ' Re to 1.
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then

                            btnConv.Enabled = True
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            .Rows(TempIndex)("Re") = 0
                            ShareChange = False

                        Else
                            btnConv.Enabled = False
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            .Rows(TempIndex)("Re") = 1
                            ShareChange = False

                        End If
                    Else
                        If txtPrefFrom.Text = "" And txtPrefTo.Text = "" Then
                            btnConv.Enabled = True
                            ' Recalculate was enabled, so the subsidiary being left has an edit
                            ' that was not applied. The user is asked whether to apply it with the
                            ' ratios saved on Enter.
                            strRecalculate = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strRecalculate, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                ' blnClearDGV = True makes prefRecalculate clear the grid again
                                ' after it rebinds, so the previous subsidiary's rows do not
                                ' remain on screen.
                                Call prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = False
                            .Rows(TempIndex)("Re") = 0
                            ShareChange = False
                        Else
                            btnConv.Enabled = False
                            strRecalculate2 = clsYesNo.strClsYesNoRecalculateRevised(strCboPrefSub, "")
                            If MsgBox(strRecalculate2, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                Call prefRecalculate(strPrefRatioFrom, strPrefRatioTo, strCboPrefSub, True)
                            End If
                            btnPrefReCal.Enabled = False
                            btnPrefDisplay.Enabled = True
                            .Rows(TempIndex)("Re") = 1
                            ShareChange = False
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub txtPrefFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefFrom.MouseHover
        ToolTipRight.SetToolTip(txtPrefFrom, "Please enter existing number of ordinary shares to which per number of preference shares can be converted (""A"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtPrefFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefFrom.TextChanged
        If blnPrefRatioFrom = True Then
            ' Changes are passed on only when made by the user. The shared routine receives the
            ' subsidiary, the new text, ShareChange and the Recalculate button.
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefFrom.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    Private Sub txtPrefTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrefTo.MouseHover
        ToolTipRight.SetToolTip(txtPrefTo, "Please enter revised number of ordinary shares to which per number of preference shares can be converted (""B"")")
        ToolTipRight.Active = True
    End Sub

    Private Sub txtPrefTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefTo.TextChanged
        If blnPrefRatioTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(PreferenceTempDataTable, cboPrefSub.Text, txtPrefTo.Text, ShareChange, btnPrefReCal)
        End If
    End Sub

    Private Sub btnPrefDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.Click
        ' Display calls selectPrefRight directly, without the ratio checks that Conversion
        ' performs.
        selectPrefRight()
    End Sub

    Private Sub btnPrefDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefDisplay.MouseHover
        ToolTipRight.SetToolTip(btnPrefDisplay, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    Private Sub btnConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConv.Click
        If cboPrefSub.Text <> "" Then
            ' A blank or zero A is refused, since A is the divisor in the cell 11 calculation.
            If txtPrefFrom.Text = "" OrElse (IsNumeric(txtPrefFrom.Text) AndAlso CInt(txtPrefFrom.Text) = 0) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If

            If txtPrefTo.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If

            ' The ratio is rejected when A is greater than B, as on the ordinary tab.
            If CInt(txtPrefFrom.Text) > CInt(txtPrefTo.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If

            Call selectPrefRight()
        End If
    End Sub

    Private Sub btnConv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConv.MouseHover
        ToolTipRight.SetToolTip(btnConv, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    Private Sub btnPrefReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrefReCal.Click
        ' The ratios are taken from the text boxes, so this recalculates the subsidiary currently
        ' selected. The grid is kept on screen.
        prefRecalculate(txtPrefFrom.Text, txtPrefTo.Text, cboPrefSub.Text, False)
    End Sub

    ''' <summary>
    ''' strFrom, strTo and strSub are passed in rather than read from the controls, so
    ''' SelectedIndexChanged can recalculate the subsidiary being left using the values saved on
    ''' Enter.
    ''' </summary>
    Private Sub prefRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        Dim Index As Integer
        Dim TempIndex As Integer

        'The loop is getting the array index of the data table, which can use to update the
        'ratio "From" and ratio "To"
        With PreferenceTempDataTable
            For Index = 0 To .Rows.Count - 1
                If strSub = .Rows(Index)("SubName") Then
                    TempIndex = Index
                    Exit For
                End If
            Next Index

            ' Unlike selectPrefRight, this always overwrites the stored ratios, so the newly
            ' entered ratio replaces the old one.
            .Rows(TempIndex)("Rfrom") = strFrom
            .Rows(TempIndex)("Rto") = strTo
        End With

        With dgvPref
            .DataSource = Nothing
            .DataSource = PreferenceDataTable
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

        For Each column As DataGridViewColumn In dgvPref.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Control the visibility of the row
        With dgvPref
            If .Rows.Count > 0 Then
                Dim cmBrokerage As CurrencyManager = CType(BindingContext(.DataSource), CurrencyManager)

                For Index = 0 To cmBrokerage.Count - 1
                    Dim dgvr As DataGridViewRow = dgvPref.Rows(Index)
                    ' Rows are filtered by strSub, not the combo text, so a recalculation for the
                    ' previous subsidiary shows and updates that subsidiary's rows.
                    If dgvr.Cells(3).Value = strSub And _
                       dgvr.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        dgvr.Visible = True
                    Else
                        cmBrokerage.SuspendBinding()
                        dgvr.Visible = False
                    End If
                Next Index
            End If
        End With

        For Index = 0 To dgvPref.Rows.Count - 1
            If dgvPref.Rows(Index).Visible = True Then
                Dim dblValue As Double
                ' Every visible row is recomputed, including cells already filled. Example: cell 9
                ' = 1.2 with A = 3 and B = 4 gives 1.6, stored as "1.600000".
                dblValue = (CDec(dgvPref.Rows(Index).Cells(9).Value)) * (CInt(strTo) / CInt(strFrom))
                dgvPref.Rows(Index).Cells(11).Value = dblValue.ToString("N6")
            End If
        Next Index

        ' The subsidiary is marked as computed, pending edits are cleared through ShareChange, and
        ' Recalculate is disabled until the next ratio change.
        PreferenceTempDataTable.Rows(TempIndex)("Re") = 1

        ShareChange = False

        btnPrefReCal.Enabled = False

        If blnClearDGV = True Then
            ' The grid is cleared only when called during a subsidiary switch, matching the grid
            ' clearing SelectedIndexChanged did before the prompt.
            dgvPref.Columns.Clear()
        End If

    End Sub

    Private Sub btnPrefReCal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrefReCal.MouseHover
        ToolTipRight.SetToolTip(btnPrefReCal, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub
#End Region

    Private Sub dgvPref_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPref.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvPref, e)
    End Sub

    Private Sub dgvPref_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPref.DataBindingComplete
        clsRevisedDataGridView.RevisePreferenceDataBinding(dgvPref)
    End Sub

    Private Sub dgvPref_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvPref.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvPref, e)
    End Sub

    Private Sub Prefpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Prefpicbox.Click
        ' Same single-copy pattern as the ordinary help form, but using its own EPSLibrary field.
        If EPSLibrary.frmRightPref Is Nothing Then
            Dim frmRightPrefHelp As New frmRightPrefHelp
            frmRightPrefHelp.MdiParent = Me.MdiParent
            EPSLibrary.frmRightPref = frmRightPrefHelp
            frmRightPrefHelp.Show()
        Else
            EPSLibrary.frmRightPref.Activate()
        End If
    End Sub

#End Region

#End Region
End Class
