' Drives the option tab of the rights-issue form. A ratio row in OptionTempRatioDataTable holds
' each right's entitlement (From, To), its exercise-price ratio, its market-price ratio and an Re
' flag. Two grids show the matching rows of OptionDataTable and OPtionEXDataTable with adjusted
' values. Rights are chosen in cboSub by text of the form name_issue-date, and each routine finds
' the ratio row by rebuilding that text. SelectOptionRight displays values and fills only blank
' adjusted cells, while opRecalculate validates the inputs, overwrites the ratio row and
' recomputes every shown adjusted cell; cboSub_Enter snapshots the inputs so a selection change
' can offer to recalculate the right being left.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

    'Option tab Datatable Declare

    Private Sub SelectOptionRight()
        'Bonus Option
        Dim i As Short
        Dim j As Short
        Dim id As Short

        Dim strSE() As String
        Dim strSub As String
        Dim strEndDate As String
        Dim strtempYear As String
        Dim strtempEDate As String
        Dim strBonusU As DataGridViewColumn
        Dim currmBonus As CurrencyManager
        Dim strBonusR As DataGridViewRow
        Dim intCurrentPos As Integer
        Dim strPriceU As DataGridViewColumn
        Dim currmPrice As CurrencyManager
        Dim strPriceR As DataGridViewRow
        Dim intCurrentPos1 As Integer

        'Option Tab
        With OptionTempRatioDataTable
            ' Builds SubName plus "_" plus IssueDate formatted with strDateFormat for each ratio
            ' row and compares it with the combo text; the date is part of the key because two
            ' rights may share a name in different years, and when nothing matches, id keeps its
            ' default 0 so row 0 is used.
            For j = 0 To .Rows.Count - 1
                If cboSub.Text = .Rows(j).Item("SubName") & "_" & Format(CDate(.Rows(j).Item("IssueDate")), strDateFormat) Then
                    id = j
                    Exit For
                End If
            Next
            With .Rows(id)
                ' Only blank stored fields are filled from the text boxes, so values already in
                ' the ratio row win over the on-screen text; RatioMP defaults to 1.
                If .Item("Rfrom") = "" Then .Item("Rfrom") = txtOptionFrom.Text
                If .Item("RTo") = "" Then .Item("RTo") = txtOptionTo.Text

                If .Item("RatioExcercise") = "" Then .Item("RatioExcercise") = txtOPAdjExer.Text
                If .Item("RatioMP") = "" Then .Item("RatioMP") = 1
            End With
        End With

        'Area for Option Tab
        With dgvOPBonus
            ' Setting DataSource to Nothing before rebinding makes the grid generate its columns
            ' again, which is needed after cboSub_SelectedIndexChanged has cleared them.
            .DataSource = Nothing
            .DataSource = OptionDataTable
            ' Columns 0 to 10 are locked; column 11, the adjusted ratio filled below, stays
            ' editable.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True

            .Columns(8).ReadOnly = True 'BonusO
            .Columns(9).ReadOnly = True 'BonusN
            .Columns(10).ReadOnly = True 'Bonus

        End With

        ' Sorting is turned off so grid rows stay in the table's order.
        For Each strBonusU In dgvOPBonus.Columns
            strBonusU.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Example: "ABC_15/03/24" gives strSub "ABC" and strEndDate "15/03/24". strtempYear is the
        ' text up to and including the last slash, "15/03/". If CDate reads the year as 2024,
        ' strtempEDate becomes "15/03/2024", so a short year is widened before comparing with
        ' column 4.
        strSE = Split(Trim(cboSub.Text), "_")
        strSub = strSE(0)
        strEndDate = strSE(1)
        strtempYear = strEndDate.Substring(0, CByte(strEndDate.LastIndexOf("/").ToString()) + 1)
        strtempEDate = strtempYear & Year(CDate(strEndDate)).ToString()

        If dgvOPBonus.Rows.Count > 0 Then
            ' A row stays visible only when column 3 equals the right's name and column 4 equals
            ' the rebuilt date. SuspendBinding is called before hiding because a bound grid will
            ' not hide the row at the current binding position while binding is active.
            currmBonus = BindingContext(dgvOPBonus.DataSource)
            For intCurrentPos = 0 To currmBonus.Count - 1
                strBonusR = dgvOPBonus.Rows(intCurrentPos)
                If strBonusR.Cells(3).Value = strSub And strBonusR.Cells(4).Value = CDate(strtempEDate) Then
                    strBonusR.Visible = True
                Else
                    currmBonus.SuspendBinding()
                    strBonusR.Visible = False
                End If
            Next
        End If

        For i = 0 To dgvOPBonus.Rows.Count - 1
            If dgvOPBonus.Rows(i).Visible = True Then
                ' On visible rows, a blank column 10 copies column 8, and a blank column 11 gets
                ' column 9 times To/From to six decimals. For example, column 9 = 2, From 2 and To
                ' 3 give 2 * 1.5 = "3.000000". Filled cells are left as they are.
                If dgvOPBonus.Rows(i).Cells(10).Value Is DBNull.Value Then dgvOPBonus.Rows(i).Cells(10).Value = dgvOPBonus.Rows(i).Cells(8).Value
                If dgvOPBonus.Rows(i).Cells(11).Value Is DBNull.Value Then dgvOPBonus.Rows(i).Cells(11).Value = CDbl(dgvOPBonus.Rows(i).Cells(9).Value * (CInt(txtOptionTo.Text) / CInt(txtOptionFrom.Text))).ToString("N6")
            End If
        Next

        ' The price grid repeats the bonus-grid steps against OPtionEXDataTable, locking columns 0
        ' to 8 and leaving adjusted price column 9 editable.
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

        For Each strPriceU In dgvOPPrice.Columns
            strPriceU.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvOPPrice.Rows.Count > 0 Then
            currmPrice = BindingContext(dgvOPPrice.DataSource)
            For intCurrentPos1 = 0 To currmPrice.Count - 1
                strPriceR = dgvOPPrice.Rows(intCurrentPos1)
                If strPriceR.Cells(3).Value = strSub And strPriceR.Cells(4).Value = CDate(strtempEDate) Then
                    strPriceR.Visible = True
                Else
                    currmPrice.SuspendBinding()
                    strPriceR.Visible = False
                End If
            Next
        End If

        For i = 0 To dgvOPPrice.Rows.Count - 1
            If dgvOPPrice.Rows(i).Visible = True Then
                ' A blank column 9 becomes column 8 times the exercise-price ratio, for example 10
                ' * 0.9 = "9.0000"; a filled column 9 is only reformatted to four decimals.
                If dgvOPPrice.Rows(i).Cells(9).Value Is DBNull.Value Then
                    dgvOPPrice.Rows(i).Cells(9).Value = CDbl(CDec(dgvOPPrice.Rows(i).Cells(8).Value) * CDec(txtOPAdjExer.Text)).ToString("N4")
                Else
                    dgvOPPrice.Rows(i).Cells(9).Value = CDbl(CDec(dgvOPPrice.Rows(i).Cells(9).Value)).ToString("N4")
                End If
            End If
        Next

        ' After display the bonus button is disabled and Re is set to 1 for this right, the same
        ' value cboSub_SelectedIndexChanged gives a right whose inputs are filled.
        btnOptBonus.Enabled = False
        OptionTempRatioDataTable.Rows(id).Item("Re") = 1

    End Sub

    ''' <summary>
    ''' Runs before any selection change and records the right being left and its four inputs.
    ''' cboSub_SelectedIndexChanged later passes these to opRecalculate, so a pending recalculation
    ''' applies to the old right rather than the newly loaded one.
    ''' </summary>
    Private Sub cboSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.Enter
        strCboOpSub = cboSub.Text
        strOpFrom = txtOptionFrom.Text
        strOpTo = txtOptionTo.Text
        strOpExerPrice = txtOPAdjExer.Text
        strOpMrkPrice = txtOPAdjMP.Text
    End Sub


    Private Sub cboSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.SelectedIndexChanged
        Dim id As Short

        If blnCboSub = True Then
            With OptionTempRatioDataTable
                If .Rows.Count > 0 Then
                    'An enterprise can create 2 rights with the same name in 2 different years
                    For j As Short = 0 To .Rows.Count - 1
                        If cboSub.Text = .Rows(j).Item("SubName") & "_" & Format(CDate(.Rows(j).Item("IssueDate")), strDateFormat) Then
                            id = j
                            Exit For
                        End If
                    Next

                    cboSub.SelectedValue = .Rows(id).Item("SubID")

                    cboSub.SelectedValue = .Rows(id).Item("IssueDate")

                    ' Each blnOp flag is held False only while its text box is loaded from the
                    ' stored ratio row, which brackets the programmatic assignment apart from user
                    ' typing.
                    blnOpFrom = False
                    txtOptionFrom.Text = .Rows(id).Item("Rfrom")
                    blnOpFrom = True

                    blnOpTo = False
                    txtOptionTo.Text = .Rows(id).Item("Rto")
                    blnOpTo = True

                    blnOpExerPrice = False
                    txtOPAdjExer.Text = .Rows(id).Item("RatioExcercise")
                    blnOpExerPrice = True

                    blnOpMrkPrice = False
                    txtOPAdjMP.Text = .Rows(id).Item("RatioMP")
                    blnOpMrkPrice = True

                    ' Columns are cleared so both grids stay empty until Display or Recalculate
                    ' rebinds them for the new right.
                    dgvOPBonus.Columns.Clear()
                    dgvOPPrice.Columns.Clear()

                    ' A disabled Recalculate button means no unapplied edits. If From, To and
                    ' exercise ratio are all blank, only the bonus button is enabled and Re is 0;
                    ' otherwise Display is enabled and Re is 1.
                    If btnOPRecal.Enabled = False Then
                        If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" Then
                            btnOptBonus.Enabled = True
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = False
                            .Rows(id).Item("Re") = 0
                        Else
                            btnOptBonus.Enabled = False
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = True
                            .Rows(id).Item("Re") = 1
                        End If
                    Else
                        ' An enabled Recalculate button means edits for the previous right were
                        ' not applied. The user is asked, using the name and date split from
                        ' strCboOpSub, whether to recalculate that right with the snapshot values,
                        ' and True is passed so the grids are emptied afterwards. Button states
                        ' and Re then follow the same blank-or-filled rule as above.
                        If txtOptionFrom.Text = "" And txtOptionTo.Text = "" And txtOPAdjExer.Text = "" Then
                            btnOptBonus.Enabled = True
                            Dim strMsg As String
                            Dim strSE() As String
                            strSE = Split(Trim(strCboOpSub), "_")
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strSE(0), clsLibrary.formatDate(strSE(1)))
                            If MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                opRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                            End If
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = False
                            .Rows(id).Item("Re") = 0
                        Else
                            btnOptBonus.Enabled = False
                            Dim strMsg As String
                            Dim strSE() As String
                            strSE = Split(Trim(strCboOpSub), "_")
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strSE(0), clsLibrary.formatDate(strSE(1)))
                            If MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                opRecalculate(strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice, strCboOpSub, True)
                            End If
                            btnOPRecal.Enabled = False
                            btnOPDisplay.Enabled = True
                            .Rows(id).Item("Re") = 1
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub btnOPRecal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPRecal.Click
        ' Recalculates the currently selected right from the text boxes and passes False, so the
        ' grids keep showing the result.
        opRecalculate(txtOptionFrom.Text, txtOptionTo.Text, txtOPAdjExer.Text, txtOPAdjMP.Text, cboSub.Text, False)
    End Sub

    Private Sub opRecalculate(ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, ByVal strMrkPrice As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        Dim i As Integer
        Dim id As Integer

        Dim strSE() As String
        Dim strEndDate As String
        Dim strtempYear As String
        Dim strtempEDate As String
        Dim strBonusU As DataGridViewColumn
        Dim currmBonus As CurrencyManager
        Dim strBonusR As DataGridViewRow
        Dim intCurrentPos As Integer
        Dim strPriceU As DataGridViewColumn
        Dim currmPrice As CurrencyManager
        Dim strPriceR As DataGridViewRow
        Dim intCurrentPos1 As Integer

        Dim r As DataRow

        ' Validation stops at the first failure. From must be non-empty and non-zero, To and the
        ' exercise ratio must be non-empty, and From must not exceed To, so the To/From factor is
        ' at least 1.
        If strFrom = "" OrElse (IsNumeric(strFrom) AndAlso CInt(strFrom) = 0) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If strTo = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        ' Unlike SelectOptionRight, the ratio row is overwritten with the given values and RatioMP
        ' is reset to 1; row 0 is used when no key matches.
        With OptionTempRatioDataTable
            For i = 0 To .Rows.Count - 1
                If strSub = .Rows(i).Item("SubName") & "_" & Format(CDate(.Rows(i).Item("IssueDate")), strDateFormat) Then
                    id = i
                    Exit For
                End If
            Next
            r = .Rows(id)
            With r
                .Item("Rfrom") = strFrom
                .Item("RTo") = strTo
                .Item("RatioExcercise") = strExerPrice
                .Item("RatioMP") = 1
            End With
        End With

        'Area for Option Tab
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

            .Columns(8).ReadOnly = True 'BonusO
            .Columns(9).ReadOnly = True 'BonusN
            .Columns(10).ReadOnly = True 'Bonus

        End With
        For Each strBonusU In dgvOPBonus.Columns
            strBonusU.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' strSub now holds only the name part; the comparison date is rebuilt exactly as in
        ' SelectOptionRight.
        strSE = Split(Trim(strSub), "_")
        strSub = strSE(0)
        strEndDate = strSE(1)
        strtempYear = strEndDate.Substring(0, CByte(strEndDate.LastIndexOf("/").ToString()) + 1)
        strtempEDate = strtempYear & Year(CDate(strEndDate)).ToString()

        If dgvOPBonus.Rows.Count > 0 Then
            currmBonus = BindingContext(dgvOPBonus.DataSource)
            For intCurrentPos = 0 To currmBonus.Count - 1
                strBonusR = dgvOPBonus.Rows(intCurrentPos)
                If strBonusR.Cells(3).Value = strSub And strBonusR.Cells(4).Value = CDate(strtempEDate) Then
                    strBonusR.Visible = True
                Else
                    currmBonus.SuspendBinding()
                    strBonusR.Visible = False
                End If
            Next
        End If

        ' Every visible column 11 is recomputed from column 9 times To/From, replacing earlier
        ' values. For example, column 9 = 4, From 4 and To 5 give "5.000000".
        For i = 0 To dgvOPBonus.Rows.Count - 1
            If dgvOPBonus.Rows(i).Visible = True Then
                dgvOPBonus.Rows(i).Cells(11).Value = CDbl(dgvOPBonus.Rows(i).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
            End If
        Next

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

        For Each strPriceU In dgvOPPrice.Columns
            strPriceU.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If dgvOPPrice.Rows.Count > 0 Then
            currmPrice = BindingContext(dgvOPPrice.DataSource)
            For intCurrentPos1 = 0 To currmPrice.Count - 1
                strPriceR = dgvOPPrice.Rows(intCurrentPos1)
                If strPriceR.Cells(3).Value = strSub And strPriceR.Cells(4).Value = CDate(strtempEDate) Then
                    strPriceR.Visible = True
                Else
                    currmPrice.SuspendBinding()
                    strPriceR.Visible = False
                End If
            Next
        End If

        ' Every visible column 9 becomes column 8 times the exercise ratio to four decimals,
        ' replacing any stored value.
        For i = 0 To dgvOPPrice.Rows.Count - 1
            If dgvOPPrice.Rows(i).Visible = True Then
                dgvOPPrice.Rows(i).Cells(9).Value = CDbl(CDec(dgvOPPrice.Rows(i).Cells(8).Value) * CDec(strExerPrice)).ToString("N4")
            End If
        Next

        ' Marks the right as applied and clears ShareChange and the Recalculate button so nothing
        ' stays pending. When blnClearDGV is True, the grids are emptied; this is the case when
        ' recalculating a right that is no longer selected.
        OptionTempRatioDataTable.Rows(id).Item("Re") = 1

        ShareChange = False
        btnOPRecal.Enabled = False
        If blnClearDGV = True Then
            dgvOPBonus.Columns.Clear()
            dgvOPPrice.Columns.Clear()
        End If

    End Sub

    Private Sub btnOPRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPRecal.MouseHover
        ' The formula in the tooltip is the one used for column 11: existing ratio (column 9)
        ' times B (To) divided by A (From).
        ToolTipRight.SetToolTip(btnOPRecal, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub

    Private Sub btnOPDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPDisplay.Click
        ' Displays stored values; unlike Recalculate, it computes only cells that are still blank.
        SelectOptionRight()
    End Sub

    Private Sub btnOPDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOPDisplay.MouseHover
        ToolTipRight.SetToolTip(btnOPDisplay, "Existing ratio * B / A ")
        ToolTipRight.Active = True
    End Sub


    Private Sub txtOptionFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptionFrom.MouseHover
        ' Labels From as "A", matching the B / A factor shown on the Recalculate and Display
        ' tooltips.
        ToolTipRight.SetToolTip(txtOptionFrom, "Please enter existing number of ordinary shares to which per number of options can be converted (""A"")")
        ToolTipRight.Active = True
    End Sub

End Class
