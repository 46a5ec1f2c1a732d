' Drives the warrant tab of the reverse form: the user picks a subsidiary in cboWRSub, enters the
' revised (B) and existing (A) conversion figures plus an exercise-price ratio and a market-price
' ratio, and sees the warrant bonus and exercise-price rows recomputed from them. Each
' subsidiary's four values are kept as strings in warrantTempRatioDataTable (Rfrom, Rto,
' RatioExcercise, RatioMP), and its Re column records whether that subsidiary has been computed
' (1) or not (0). Allocate and Display lead to SelectWarrantReverse, which fills only blank
' values, while Recalculate leads to WRRecalculate, which overwrites them. Switching the combo
' relies on cboWRSub_Enter having snapshotted the old values, so a pending edit can be
' recalculated for the subsidiary being left before the new one loads. The blnWr* flags mute the
' TextChanged handlers while code fills the textboxes.
#Region "imports"
Option Explicit On
Imports System.ComponentModel
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports Microsoft.Reporting.WinForms
Imports EPSLibrary.LibCommon
Imports EPSLibrary.LibSecurity
#End Region

Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

#Region "Variable Dec"

#End Region

#Region "Warrant Bonus Issue Reverse"


    ''' <summary>
    ''' Builds both grids for the selected subsidiary without replacing stored work: ratio fields
    ''' are copied from the textboxes only when empty, and grid cells 10, 11 and 9 are computed only
    ''' when they hold DBNull. btnWRAllocate_Click validates the textboxes before calling. The
    ''' conversions below need numeric text and a non-zero txtWarrant.
    ''' </summary>
    Private Sub SelectWarrantReverse()

        Dim rowIndex As Int16
        Dim dtRowIndex As Int16

        ' When blnCboWrSub is False the method returns without touching the table or the grids.
        If blnCboWrSub = True Then
            With warrantTempRatioDataTable
                ' Linear search by subsidiary name. If nothing matches, dtRowIndex keeps its
                ' default of 0, so the first row is the one updated.
                For rowIndex = 0 To .Rows.Count - 1
                    If cboWRSub.Text = .Rows(rowIndex).Item("SubName") Then
                        dtRowIndex = rowIndex
                        Exit For
                    End If
                Next rowIndex

                With .Rows(dtRowIndex)

                    ' Only blank fields are filled, so ratios already saved for this subsidiary by
                    ' WRRecalculate or an earlier allocate take precedence over the current
                    ' textbox text.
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

                End With 'warrantTempRatioDataTable.Rows(dtRowIndex)
            End With 'warrantTempRatioDataTable 


            '  STKRBSO
            With dgvWRBonus
                ' Clearing DataSource first forces a full rebind. This regenerates the columns
                ' that cboWRSub_SelectedIndexChanged cleared and raises DataBindingComplete.
                .DataSource = Nothing
                .DataSource = WarrantDataTable

                ' Columns 0 to 10 are locked. Column 11, the computed share-bonus value, stays
                ' editable.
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
            End With 'dgvWRBonus Reverse

            ' Sorting is disabled so users cannot reorder rows; the loops below address rows by
            ' index.
            For Each Dcols As DataGridViewColumn In dgvWRBonus.Columns
                Dcols.SortMode = DataGridViewColumnSortMode.NotSortable
            Next 'Dcols dgvWRBonus Reverse

            ' A row is shown only when cell 3 matches the selected subsidiary and the date in cell
            ' 4 is on or before the issue date. A DataGridView refuses to hide the row at the
            ' CurrencyManager's current position, so binding is suspended before each hide.
            If dgvWRBonus.Rows.Count > 0 Then
                Dim cm1 As CurrencyManager
                cm1 = CType(BindingContext(dgvWRBonus.DataSource), CurrencyManager)
                Dim aa1 As Integer
                For aa1 = 0 To (cm1.Count - 1) Step 1
                    Dim f2 As DataGridViewRow
                    f2 = dgvWRBonus.Rows(aa1)
                    ' Example: a row for the chosen subsidiary dated before dpIssueDate stays
                    ' visible. A row dated after it is hidden, as is any row for another
                    ' subsidiary.
                    If f2.Cells(3).Value = cboWRSub.Text _
                         And f2.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        f2.Visible = True
                    Else

                        cm1.SuspendBinding()
                        f2.Visible = False

                    End If
                Next 'dgvWRBonus Reverse
            End If 'dgvWRBonus Reverse  

            For RowIndex = 0 To dgvWRBonus.Rows.Count - 1 Step 1
                If dgvWRBonus.Rows(RowIndex).Visible = True Then
                    ' A blank cell 10 is seeded from cell 8. An existing value is kept on
                    ' redisplay.
                    If dgvWRBonus.Rows(RowIndex).Cells(10).Value Is System.DBNull.Value Then
                        dgvWRBonus.Rows(RowIndex).Cells(10).Value = dgvWRBonus.Rows(RowIndex).Cells(8).Value
                    End If 'dgvWRBonus.Rows(rowIndex).Cells(10).
                    If dgvWRBonus.Rows(RowIndex).Cells(11).Value Is System.DBNull.Value Then
                        With dgvWRBonus.Rows(RowIndex).Cells(11)
                            Dim dblShareBonus As Double
                            ' Cell 11 is cell 9 scaled by B / A (txtWRFrom over txtWarrant), as
                            ' the button tooltips describe. Example: cell 9 = 1,000, B = 1 and A =
                            ' 2 gives 1000 * 0.5 = 500, stored as text "500.000000". The /
                            ' operator divides as floating point, so B / A is not truncated.
                            dblShareBonus = dgvWRBonus.Rows(RowIndex).Cells(9).Value * (CInt(txtWRFrom.Text) / CInt(txtWarrant.Text))
                            .Value = dblShareBonus.ToString("N6")
                        End With
                    End If 'dgvWRBonus.Rows(rowIndex).Cells(11) 
                End If 'dgvWRBonus.Rows(rowIndex).Visible = True    
            Next RowIndex 'dgvWRBonus Reverse


            '  EXRebInd

            With dgvWrExcerPrice
                .DataSource = Nothing
                .DataSource = WarrantEXDataTable

                ' Columns 0 to 8 are locked, leaving column 9, the adjusted exercise price, as the
                ' only editable column of this grid.
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True
                .Columns(6).ReadOnly = True
                .Columns(7).ReadOnly = True
                .Columns(8).ReadOnly = True

            End With 'dgvWrExcerPrice Reverse

            For Each vcols As DataGridViewColumn In dgvWrExcerPrice.Columns
                vcols.SortMode = DataGridViewColumnSortMode.NotSortable
            Next 'Dvcols dgvWrExcerPrice Reverse

            ' Uses the same subsidiary and issue-date filter as the bonus grid, with the same
            ' suspend-before-hide step.
            If dgvWrExcerPrice.Rows.Count > 0 Then
                Dim cm2 As CurrencyManager
                cm2 = CType(BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
                Dim aa2 As Integer
                For aa2 = 0 To (cm2.Count - 1) Step 1
                    Dim f3 As DataGridViewRow
                    f3 = dgvWrExcerPrice.Rows(aa2)

                    If f3.Cells(3).Value = cboWRSub.Text _
                         And f3.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                        f3.Visible = True
                    Else

                        cm2.SuspendBinding()
                        f3.Visible = False

                    End If
                Next 'dgvWrExcerPrice Reverse

            End If 'dgvWrExcerPrice Reverse


            For RowIndex = 0 To dgvWrExcerPrice.Rows.Count - 1 Step 1
                If dgvWrExcerPrice.Rows(RowIndex).Visible = True Then
                    ' A blank cell 9 becomes cell 8 times the exercise-price ratio, formatted to
                    ' four decimals. For example, 2.5 * 0.8 gives "2.0000". A cell that already
                    ' holds a value is kept but reformatted to N4, so an entry of 1.23456 shows as
                    ' 1.2346.
                    If dgvWrExcerPrice.Rows(RowIndex).Cells(9).Value Is System.DBNull.Value Then
                        With dgvWrExcerPrice.Rows(RowIndex).Cells(9)
                            Dim dblEXPrice As Double
                            dblEXPrice = CDec(dgvWrExcerPrice.Rows(RowIndex).Cells(8).Value) * CDec(txtWRExerPrice.Text)
                            .Value = dblEXPrice.ToString("N4")
                        End With 'dgvWrExcerPrice.Rows(rowIndex).Cells(9)
                    Else
                        With dgvWrExcerPrice.Rows(RowIndex).Cells(9)
                            Dim dblEXPriceDisplay As Double
                            dblEXPriceDisplay = CDec(dgvWrExcerPrice.Rows(RowIndex).Cells(9).Value)
                            .Value = dblEXPriceDisplay.ToString("N4")
                        End With 'dgvWrExcerPrice.Rows(rowIndex).Cells(9)
                    End If
                End If 'dgvWrExcerPrice.Rows(rowIndex).Visible
            Next RowIndex 'dgvWrExcerPrice.Disabled Not Show Record


            ' Marks the subsidiary as computed (Re = 1) on the row found at the top, which is row
            ' 0 if no name matched. Allocate stays off until the combo handler re-enables it for a
            ' subsidiary whose four values are all blank.
            btnWRAllocate.Enabled = False
            warrantTempRatioDataTable.Rows(dtRowIndex).Item("Re") = 1

        End If 'blnCboWrSub    

    End Sub 'SelectWarrantReverse


    ''' <summary>
    ''' Snapshots the current subsidiary and its four textbox values when the combo gains focus.
    ''' cboWRSub_SelectedIndexChanged later passes these to WRRecalculate, so a pending edit is
    ''' saved against the subsidiary being left rather than the new one.
    ''' </summary>
    Private Sub cboWRSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles cboWRSub.Enter

        strCboWrSub = cboWRSub.Text
        strWrFrom = txtWRFrom.Text
        strWrTo = txtWarrant.Text
        strWrExerPrice = txtWRExerPrice.Text
        strWrMrkPrice = txtERAdjust.Text


    End Sub 'cboWRSub_Enter()

    ''' <summary>
    ''' Loads the newly chosen subsidiary's stored ratios into the textboxes. It then sets the three
    ''' buttons from two facts: whether Recalculate is enabled, meaning an edit is pending for the
    ''' previous subsidiary, and whether all four values are blank. Grid columns are cleared, so no
    ''' stale rows show until Allocate or Display rebinds.
    ''' </summary>
    Private Sub cboWRSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboWRSub.SelectedIndexChanged

        If blnCboWrSub = True Then
            Dim rowIndex As Int16
            Dim dtRowIndex As Int16
            Dim strMsg As String
            With warrantTempRatioDataTable
                If .Rows.Count > 0 Then
                    ' Searches by name as elsewhere; with no match, row 0 is used.
                    For rowIndex = 0 To .Rows.Count - 1
                        If cboWRSub.Text = .Rows(rowIndex).Item("SubName") Then
                            dtRowIndex = rowIndex
                            Exit For
                        End If
                    Next rowIndex

                    ' Sets SelectedValue to the row's SubID so the combo's value agrees with the
                    ' name just matched.
                    cboWRSub.SelectedValue = .Rows(dtRowIndex).Item("SubID")

                    ' Each blnWr* flag is dropped while its textbox is filled, so the TextChanged
                    ' handler does not pass the loaded value on as a user edit. The flag is
                    ' restored right after.
                    blnWrFrom = False
                    txtWRFrom.Text = CStr(.Rows(dtRowIndex).Item("Rfrom"))
                    blnWrFrom = True

                    blnWrTo = False
                    txtWarrant.Text = CStr(.Rows(dtRowIndex).Item("Rto"))
                    blnWrTo = True

                    blnWrExerPrice = False
                    txtWRExerPrice.Text = CStr(.Rows(dtRowIndex).Item("RatioExcercise"))
                    blnWrExerPrice = True

                    blnWrMrkPrice = False
                    txtERAdjust.Text = CStr(.Rows(dtRowIndex).Item("RatioMP"))
                    blnWrMrkPrice = True

                    dgvWRBonus.Columns.Clear()
                    dgvWrExcerPrice.Columns.Clear()


                    ' Recalculate disabled means there is no pending edit. A subsidiary with all
                    ' four values blank has not been computed, so only Allocate is offered and Re
                    ' is 0. Otherwise only Display is offered and Re is 1.
                    If btnWRRecal.Enabled = False Then

                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then
                            btnWRAllocate.Enabled = True
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False

                            .Rows(dtRowIndex).Item("Re") = 0


                        Else

                            btnWRAllocate.Enabled = False
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True

                            .Rows(dtRowIndex).Item("Re") = 1

                        End If

                    Else

                        ' Recalculate enabled means the previous subsidiary was edited but not
                        ' recalculated. The user is asked whether to recalculate it with the
                        ' values snapshotted in cboWRSub_Enter. Recalculate is then disabled
                        ' whatever the answer, and the buttons and Re for the new subsidiary
                        ' follow the same blank/non-blank rule as above.
                        If txtWRFrom.Text = "" And txtWarrant.Text = "" And txtWRExerPrice.Text = "" And txtERAdjust.Text = "" Then

                            btnWRAllocate.Enabled = True
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                ' Passing strCboWrSub targets the old subsidiary's ratio row, and
                                ' True clears the grids afterwards.
                                Call WRRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = False

                            .Rows(dtRowIndex).Item("Re") = 0


                        Else
                            btnWRAllocate.Enabled = False
                            strMsg = clsYesNo.strClsYesNoRecalculateRevised(strCboWrSub, "")
                            If MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                Call WRRecalculate(strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice, strCboWrSub, True)
                            End If
                            btnWRRecal.Enabled = False
                            btnWRDisplay.Enabled = True

                            .Rows(dtRowIndex).Item("Re") = 1

                        End If
                    End If
                End If 'warrantTempRatioDataTable check count
            End With 'warrantTempRatioDataTable 
        End If 'blnCboWrSub         
    End Sub 'cboWRSub_SelectedIndexChanged

    ''' <summary>
    ''' Recalculates the current subsidiary from the live textbox values and leaves the grids on
    ''' screen (blnClearDGV False).
    ''' </summary>
    Private Sub btnWRRecal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnWRRecal.Click

        Call WRRecalculate(txtWRFrom.Text, txtWarrant.Text, txtWRExerPrice.Text, Me.txtERAdjust.Text, cboWRSub.Text, False)
    End Sub 'btnWRRecal

    ''' <summary>
    ''' Validates the four values, stores them on the subsidiary's ratio row, rebinds both grids and
    ''' recomputes each visible computed cell. Unlike SelectWarrantReverse, it replaces earlier
    ''' values and user edits instead of filling only blanks. It serves both the Recalculate button
    ''' for the current subsidiary and the combo handler for the previous one.
    ''' </summary>
    Private Sub WRRecalculate(ByVal strFrom As String, _
                               ByVal strTo As String, _
                               ByVal strExerPrice As String, _
                               ByVal strMrkPrice As String, _
                               ByVal strSub As String, _
                               ByVal blnClearDGV As Boolean)

        Dim rowIndex As Integer
        Dim dtRowIndex As Integer

        ' Checks run in order and stop at the first failure with its message. A (strTo) must be
        ' non-empty and non-zero because it is the divisor below. B may not exceed A, so B = 3
        ' with A = 2 is rejected.
        If strFrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If strTo = "" OrElse CInt(strTo) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If strExerPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If strMrkPrice = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If CInt(strFrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        With warrantTempRatioDataTable

            ' The lookup uses strSub, which differs from the combo's current text when called from
            ' cboWRSub_SelectedIndexChanged. With no match it falls back to row 0.
            For rowIndex = 0 To .Rows.Count - 1
                If strSub = .Rows(rowIndex).Item("SubName") Then
                    dtRowIndex = rowIndex
                    Exit For
                End If
            Next rowIndex

            With .Rows(dtRowIndex)
                .Item("Rfrom") = strFrom
                .Item("Rto") = strTo
                .Item("RatioExcercise") = strExerPrice
                .Item("RatioMP") = strMrkPrice
            End With 'warrantTempRatioDataTable.Rows(dtRowIndex)
        End With 'warrantTempRatioDataTable 

        '  STKRBSO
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
        End With 'dgvWRBonus Reverse

        For Each Dcols As DataGridViewColumn In dgvWRBonus.Columns
            Dcols.SortMode = DataGridViewColumnSortMode.NotSortable
        Next 'Dcols dgvWRBonus Reverse

        If dgvWRBonus.Rows.Count > 0 Then
            Dim cm As CurrencyManager
            cm = CType(BindingContext(dgvWRBonus.DataSource), CurrencyManager)
            Dim aa As Integer
            For aa = 0 To (cm.Count - 1) Step 1
                Dim f As DataGridViewRow
                f = dgvWRBonus.Rows(aa)
                ' Rows are filtered by strSub rather than cboWRSub.Text, so the grid reflects the
                ' subsidiary being recalculated.
                If f.Cells(3).Value = strSub _
                     And f.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    f.Visible = True
                Else

                    cm.SuspendBinding()
                    f.Visible = False

                End If
            Next 'dgvWRBonus Reverse
        End If 'dgvWRBonus Reverse   

        For rowIndex = 0 To dgvWRBonus.Rows.Count - 1 Step 1
            If dgvWRBonus.Rows(rowIndex).Visible = True Then
                ' Cell 11 is overwritten for each visible row with cell 9 * B / A. For example,
                ' cell 9 = 600, B = 2 and A = 3 gives "400.000000". Cell 10 is not touched here.
                With dgvWRBonus.Rows(rowIndex).Cells(11)
                    Dim dblShareBonus As Double
                    dblShareBonus = dgvWRBonus.Rows(rowIndex).Cells(9).Value * (CInt(strFrom) / CInt(strTo))
                    .Value = dblShareBonus.ToString("N6")
                End With
            End If 'dgvWRBonus.Rows(rowIndex).Visible = True    
        Next rowIndex 'dgvWRBonus Reverse  

        '  EXRebInd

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
        End With 'dgvWrExcerPrice Reverse

        For Each vcols As DataGridViewColumn In dgvWrExcerPrice.Columns
            vcols.SortMode = DataGridViewColumnSortMode.NotSortable
        Next 'Dvcols dgvWrExcerPrice Reverse

        If dgvWrExcerPrice.Rows.Count > 0 Then
            Dim cm As CurrencyManager
            cm = CType(BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)
            Dim aa As Integer
            For aa = 0 To (cm.Count - 1) Step 1
                Dim f As DataGridViewRow
                f = dgvWrExcerPrice.Rows(aa)

                If f.Cells(3).Value = strSub _
                     And f.Cells(4).Value <= CDate(dpIssueDate.Text) Then
                    f.Visible = True
                Else

                    cm.SuspendBinding()
                    f.Visible = False

                End If
            Next 'dgvWrExcerPrice Reverse

        End If 'dgvWrExcerPrice Reverse  


        For rowIndex = 0 To dgvWrExcerPrice.Rows.Count - 1 Step 1
            If dgvWrExcerPrice.Rows(rowIndex).Visible = True Then
                ' Cell 9 is overwritten for each visible row with cell 8 times the exercise-price
                ' ratio to four decimals, so manual edits in this column are replaced.
                With dgvWrExcerPrice.Rows(rowIndex).Cells(9)
                    Dim dblEXPrice As Double
                    dblEXPrice = CDec(dgvWrExcerPrice.Rows(rowIndex).Cells(8).Value) * CDec(strExerPrice)
                    .Value = dblEXPrice.ToString("N4")
                End With 'dgvWrExcerPrice.Rows(rowIndex).Cells(9)
            End If 'dgvWrExcerPrice.Rows(rowIndex).Visible
        Next rowIndex 'dgvWrExcerPrice.Disabled Not Show Record

        ' Marks the row computed, clears ShareChange and disables Recalculate, so the combo
        ' handler no longer sees a pending edit.
        warrantTempRatioDataTable.Rows(dtRowIndex).Item("Re") = 1
        ShareChange = False
        btnWRRecal.Enabled = False
        ' When the subsidiary being recalculated is one the user is leaving, its grids are cleared
        ' so its rows do not stay on screen for the new selection.
        If blnClearDGV = True Then
            dgvWRBonus.Columns.Clear()
            dgvWrExcerPrice.Columns.Clear()
        End If

    End Sub 'WRRecalculate

    ''' <summary>
    ''' All three action buttons share this formula tooltip; B and A are defined by the textbox
    ''' tooltips.
    ''' </summary>
    Private Sub btnWRRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnWRRecal.MouseHover

        ToolTipReverse.SetToolTip(Me.btnWRRecal, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub 'btnWRRecal_MouseHover

    ''' <summary>
    ''' Display re-runs SelectWarrantReverse, which only computes blank cells, so saved values and
    ''' edits are shown as stored.
    ''' </summary>
    Private Sub btnWRDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnWRDisplay.Click

        Call SelectWarrantReverse()
    End Sub 'btnWRDisplay_Click

    Private Sub btnWRDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnWRDisplay.MouseHover
        ToolTipReverse.SetToolTip(Me.btnWRDisplay, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub 'btnWRDisplay_MouseHover

    Private Sub txtWRFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtWRFrom.MouseHover
        ToolTipReverse.SetToolTip(Me.txtWRFrom, "Please enter revised number of ordinary shares to which per number of warrants can be converted (""B"")")
        ToolTipReverse.Active = True

    End Sub 'txtWRFrom_MouseHover

    ''' <summary>
    ''' While blnWrFrom is set, each edit is handed to clsRevisedTextChange together with the ratio
    ''' table, the current subsidiary name, ShareChange and btnWRRecal.
    ''' </summary>
    Private Sub txtWRFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtWRFrom.TextChanged
        If blnWrFrom = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange _
            (warrantTempRatioDataTable, cboWRSub.Text, txtWRFrom.Text, ShareChange, btnWRRecal)
        End If 'blnWrFrom
    End Sub 'txtWRFrom_TextChanged


    Private Sub txtWarrant_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtWarrant.MouseHover
        ToolTipReverse.SetToolTip(Me.txtWarrant, "Please enter existing number of ordinary shares to which per number of warrants can be converted (""A"")")
        ToolTipReverse.Active = True

    End Sub 'txtWarrant_MouseHover

    ''' <summary>
    ''' Same pattern as txtWRFrom_TextChanged, gated by blnWrTo for the existing-entitlement box
    ''' (A).
    ''' </summary>
    Private Sub txtWarrant_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtWarrant.TextChanged
        If blnWrTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange _
            (warrantTempRatioDataTable, cboWRSub.Text, txtWarrant.Text, ShareChange, btnWRRecal)

        End If 'blnWrTo
    End Sub 'txtWarrant_TextChanged

    ''' <summary>
    ''' Same pattern, gated by blnWrExerPrice for the exercise-price ratio.
    ''' </summary>
    Private Sub txtWRExerPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtWRExerPrice.TextChanged

        If blnWrExerPrice = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange _
            (warrantTempRatioDataTable, cboWRSub.Text, txtWRExerPrice.Text, ShareChange, btnWRRecal)
        End If 'blnWrExerPrice
    End Sub 'txtWRExerPrice_TextChanged

    ''' <summary>
    ''' Same pattern, gated by blnWrMrkPrice for the market-price ratio.
    ''' </summary>
    Private Sub txtERAdjust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtERAdjust.TextChanged

        If blnWrMrkPrice = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange _
            (warrantTempRatioDataTable, cboWRSub.Text, txtERAdjust.Text, ShareChange, btnWRRecal)
        End If 'blnWrMrkPrice
    End Sub 'txtERAdjust_TextChanged


    ''' <summary>
    ''' Runs the same ordered checks as WRRecalculate against the textboxes and shows the first
    ''' failing message. Only when all of them pass does it call SelectWarrantReverse. An empty
    ''' subsidiary name does nothing.
    ''' </summary>
    Private Sub btnWRAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnWRAllocate.Click

        If cboWRSub.Text <> "" Then
            If txtWRFrom.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf txtWarrant.Text = "" OrElse CInt(txtWarrant.Text) = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf txtWRExerPrice.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf txtERAdjust.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ElseIf CInt(txtWRFrom.Text) > CInt(txtWarrant.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Else
                Call SelectWarrantReverse()
            End If
        End If
    End Sub 'btnWRAllocate_Click

    Private Sub btnWRAllocate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnWRAllocate.MouseHover
        ToolTipReverse.SetToolTip(Me.btnWRAllocate, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub 'btnWRAllocate_MouseHover

    ''' <summary>
    ''' Cell editing, validation and post-binding setup are delegated to clsRevisedDataGridView.
    ''' DataBindingComplete fires after each DataSource assignment in the methods above.
    ''' </summary>
    Private Sub dgvWRBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvWRBonus.CellEndEdit
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvWRBonus, e)
    End Sub 'dgvWRBonus_CellEndEdit

    Private Sub dgvWRBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) _
    Handles dgvWRBonus.DataBindingComplete
        clsRevisedDataGridView.ReviseWarrantDataBinding(dgvWRBonus)
    End Sub 'dgvWRBonus_DataBindingComplete

    Private Sub dgvWrExcerPrice_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvWrExcerPrice.CellEndEdit
        clsRevisedDataGridView.revisedExercisePriceDataGridCellEndEdit(dgvWrExcerPrice, e)
    End Sub 'dgvWrExcerPrice_CellEndEdit

    Private Sub dgvWrExcerPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) _
    Handles dgvWrExcerPrice.DataBindingComplete
        clsRevisedDataGridView.ReviseWarrantExerPriceDataBinding(dgvWrExcerPrice)
    End Sub 'dgvWrExcerPrice_DataBindingComplete

    Private Sub dgvWRBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
    Handles dgvWRBonus.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvWRBonus, e)
    End Sub 'dgvWRBonus_CellValidating

    Private Sub dgvWrExcerPrice_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
    Handles dgvWrExcerPrice.CellValidating
        clsRevisedDataGridView.revisedExercisePriceDataGridCellValidating(dgvWrExcerPrice, e)
    End Sub 'dgvWrExcerPrice_CellValidating

    'warrants help
    Private Sub wrpicbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles wrpicbox.Click
        ' Keeps a single help window. The first click creates it as a child of this form's MDI
        ' parent and stores it in frmReverseWr; later clicks only bring it to the front.
        If frmReverseWr Is Nothing Then
            Dim objfrmReverseWr As New frmReverseWrHelp
            objfrmReverseWr.MdiParent = Me.MdiParent
            frmReverseWr = objfrmReverseWr
            objfrmReverseWr.Show()
        Else
            frmReverseWr.Activate()
        End If
    End Sub 'wrpicbox_Click

#End Region

End Class 'frmReverse
