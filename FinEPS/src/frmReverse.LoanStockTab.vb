' Runs the loan stock tab of the reverse form, plus the option tab routines that fill its two
' grids. The user picks a loan stock subordinate and enters a revised (B) and an existing (A)
' share count. Load and Display go to SelectLSReverse, while Recalculate goes to LSRecalculate,
' which filters the shared LoanStockDataTable into dgvLS and writes existing ratio * B / A into
' column 11. Each subordinate's entries and its "Re" value are kept in LoanStockTempDataTable, so
' switching subordinates restores them. The flags blnCboLSSub, blnLSFrom and blnLSTo stop handlers
' from running while values are set in code.
Imports LorviRix
Imports FINEPS_DMI.FineDMI
Imports LanleTor
Imports Microsoft.Reporting.WinForms
Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

#Region "Variable Form Level"

    '    '---------Variable for Revised Table Control---------

    '    '-----------------Loan Stock Control-----------------

    '------------------Option Control----------------------
#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Restores the stored From/To entries of the newly chosen subordinate and sets the buttons,
    ''' offering to recalculate first when btnLSRecal is still enabled.
    ''' </summary>
    Private Sub cboLSSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLSSub.SelectedIndexChanged
        Dim BongSub As String
        Dim UnBongSub As String
        Dim i As Short
        Dim j As Short
        Dim blnBong As Boolean

        ' Nothing runs while blnCboLSSub is false, so the combo can be filled in code without this
        ' handler reacting.
        If blnCboLSSub = True Then
            With LoanStockTempDataTable
                If .Rows.Count > 0 Then
                    ' This is a linear search by SubName. If no row matches, j keeps its default
                    ' of 0 and the first row's values are loaded.
                    For i = 0 To CType(LoanStockTempDataTable.Rows.Count - 1, Short)
                        If cboLSSub.Text = LoanStockTempDataTable.Rows(i).Item("SubName") Then
                            j = i
                            Exit For
                        End If
                    Next
                    cboLSSub.SelectedValue = LoanStockTempDataTable.Rows(j).Item("SubID")
                    ' Each text box's flag is cleared around its assignment so the TextChanged
                    ' handlers do not pass these restored values back to clsRevisedTextChange.
                    blnLSFrom = False
                    txtLSFrom.Text = LoanStockTempDataTable.Rows(j).Item("Rfrom")
                    blnLSFrom = True
                    blnLSTo = False
                    txtLSTo.Text = LoanStockTempDataTable.Rows(j).Item("Rto")
                    blnLSTo = True

                    ' Removing the columns empties the grid, so ratios calculated for the previous
                    ' subordinate are not shown against the new one.
                    Me.dgvLS.Columns.Clear()

                    ''----------------Load Button Selected---------------------
                    If btnLSRecal.Enabled = False Then
                        ' With nothing stored, only Load is offered and "Re" is reset to 0. With
                        ' stored values, only Display is offered and "Re" is set to 1.
                        If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                            Me.btnLSLoad.Enabled = True
                            Me.btnLSRecal.Enabled = False
                            Me.btnLSDisplay.Enabled = False
                            LoanStockTempDataTable.Rows(j).Item("Re") = 0
                            ShareChange = False
                        Else
                            Me.btnLSLoad.Enabled = False
                            Me.btnLSRecal.Enabled = False
                            Me.btnLSDisplay.Enabled = True
                            LoanStockTempDataTable.Rows(j).Item("Re") = 1
                            ShareChange = False
                        End If

                        ''----------------Recalculate Button Selected--------------
                    Else
                        If txtLSFrom.Text = "" And txtLSTo.Text = "" Then
                            Me.btnLSLoad.Enabled = True
                            ' An enabled Recalculate button means edits are still pending. The
                            ' user is asked whether to apply them using the form-level strLSFrom,
                            ' strLSTo and strCboLSSub, not the text boxes just reloaded above.
                            BongSub = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")

                            blnBong = MsgBox(BongSub, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes

                            If blnBong = True Then
                                ' True asks LSRecalculate to clear dgvLS afterwards, so the ratios
                                ' it writes stay in the tables without being left on screen for
                                ' the newly chosen subordinate.
                                LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                            End If

                            Me.btnLSRecal.Enabled = False
                            Me.btnLSDisplay.Enabled = False
                            LoanStockTempDataTable.Rows(j).Item("Re") = 0
                            ShareChange = False
                        Else
                            Me.btnLSLoad.Enabled = False
                            UnBongSub = clsYesNo.strClsYesNoRecalculateRevised(strCboLSSub, "")

                            blnBong = MsgBox(UnBongSub, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes

                            If blnBong = True Then
                                LSRecalculate(strLSFrom, strLSTo, strCboLSSub, True)
                            End If

                            Me.btnLSRecal.Enabled = False
                            Me.btnLSDisplay.Enabled = True
                            LoanStockTempDataTable.Rows(j).Item("Re") = 1
                            ShareChange = False
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub txtLSFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSFrom.MouseHover
        ' The tooltip names this entry B, the numerator of the ratio formula shown on the Load,
        ' Display and Recalculate buttons.
        ToolTipReverse.SetToolTip(Me.txtLSFrom, "Please enter revised number of ordinary shares to which per value of loan stocks can be converted (""B"")")
        ToolTipReverse.Active = True
    End Sub

    Private Sub txtLSFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLSFrom.TextChanged
        If blnLSFrom = True Then
            ' This runs only when the user types, not while cboLSSub_SelectedIndexChanged is
            ' restoring a stored value.
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSFrom.Text, ShareChange, btnLSRecal)
        End If
    End Sub

    Private Sub txtLSTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLSTo.MouseHover
        ' The tooltip names this entry A, the divisor in existing ratio * B / A.
        ToolTipReverse.SetToolTip(Me.txtLSTo, "Please enter existing number of ordinary shares to which per value of loan stocks can be converted (""A"")")
        ToolTipReverse.Active = True
    End Sub

    Private Sub txtLSTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLSTo.TextChanged

        If blnLSTo = True Then
            clsRevisedTextChange.RevisedNonOptionTabTextChange(LoanStockTempDataTable, cboLSSub.Text, txtLSTo.Text, ShareChange, btnLSRecal)
        End If

    End Sub

#Region "Note: Button and Combo Box Event in Loan Stock Tab"

    Private Sub btnLSRecal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLSRecal.Click
        ' Called with the current screen values and False, so the grid keeps the recalculated rows
        ' on display.
        LSRecalculate(txtLSFrom.Text, txtLSTo.Text, cboLSSub.Text, False)
    End Sub

    ''' <summary>
    ''' Validates B and A, stores them on the subordinate's temp row, shows that subordinate's loan
    ''' stock rows dated on or before the issue date, and writes cell 9 * B / A into cell 11 of each
    ''' shown row.
    ''' </summary>
    Private Sub LSRecalculate(ByVal strfrom As String, ByVal strTo As String, ByVal strSub As String, ByVal blnClearDGV As Boolean)
        '--------------------Recal Button Structure----------------
        Dim i As Integer
        Dim l As Integer

        '' -------------------FROM EMPTY----------------
        If strfrom = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        '' -------------------TO EMPTY----------------
        If strTo = "" OrElse CInt(strTo) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        '' -------------------FROM > TO----------------
        If CInt(strfrom) > CInt(strTo) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If


        With LoanStockTempDataTable
            ' If no row matches strSub, l stays 0 and the entries are written to the first row.
            For i = 0 To .Rows.Count - 1
                If strSub = .Rows(i).Item("SubName") Then
                    l = i
                    Exit For
                End If
            Next
            .Rows(l).Item("Rfrom") = strfrom
            .Rows(l).Item("Rto") = strTo
        End With

        With Me.dgvLS
            ' Setting DataSource to Nothing first forces the grid to rebind and rebuild its
            ' columns from LoanStockDataTable.
            .DataSource = Nothing
            .DataSource = LoanStockDataTable
            ' Columns 0 to 10 are locked, so column 11, the revised ratio, is the only one left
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
        End With

        Dim DGCol As DataGridViewColumn
        ' Sorting is turned off so that row indexes stay in the table's order while the loops
        ' below walk them.
        For Each DGCol In Me.dgvLS.Columns
            DGCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If Me.dgvLS.Rows.Count > 0 Then
            Dim myCurrencyManager As CurrencyManager = Me.BindingContext(Me.dgvLS.DataSource)
            Dim r As DataGridViewRow

            For i = 0 To myCurrencyManager.Count - 1
                r = Me.dgvLS.Rows(i)
                ' A row is kept only when cell 3 matches the subordinate name and the date in cell
                ' 4 is not after the date in dpIssueDate.
                If r.Cells(3).Value = strSub And r.Cells(4).Value <= CDate(Me.dpIssueDate.Text) Then
                    r.Visible = True
                Else
                    ' Suspending binding on the currency manager lets the grid hide the current
                    ' row. The grid refuses to make the current bound row invisible while it is
                    ' still bound.
                    myCurrencyManager.SuspendBinding()
                    r.Visible = False
                End If
            Next i
        End If

        ''--------------Calculation of Revised Ratio in Col. 11-----------
        For i = 0 To Me.dgvLS.Rows.Count - 1
            If Me.dgvLS.Rows(i).Visible = True Then
                Dim db As Double

                ' The integer division uses / and so gives a Double. For example, cell 9 = 0.5
                ' with B = 3 and A = 4 gives 0.5 * 0.75 = 0.375, stored as "0.375000" with the N6
                ' format.
                db = CDbl(Me.dgvLS.Rows(i).Cells(9).Value * (CInt(strfrom) / CInt(strTo)))
                Me.dgvLS.Rows(i).Cells(11).Value = db.ToString("N6")
            End If
        Next

        ' "Re" = 1 is the value cboLSSub_SelectedIndexChanged writes whenever stored entries
        ' exist. Clearing ShareChange and disabling Recalculate means no pending edit remains.
        LoanStockTempDataTable.Rows(l).Item("Re") = 1
        ShareChange = False

        Me.btnLSRecal.Enabled = False

        If blnClearDGV = True Then
            Me.dgvLS.Columns.Clear()
        End If

    End Sub

    Private Sub btnLSRecal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSRecal.MouseHover
        ToolTipReverse.SetToolTip(Me.btnLSRecal, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub

    Private Sub btnLSLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLSLoad.Click

        '' -------------------SELECTED LOAN STOCK SUBORDINATE----------------
        If cboLSSub.Text = "" Then
            ' Without a selected subordinate, the method returns quietly without a message.
            Exit Sub
        End If

        '' -------------------FROM EMPTY----------------
        If txtLSFrom.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        '' -------------------TO EMPTY----------------
        If txtLSTo.Text = "" OrElse CInt(txtLSTo.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        '' -------------------FROM > TO----------------
        If CInt(txtLSFrom.Text) > CInt(txtLSTo.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        '' -----------------IF NOTHING GOES WRONG------------------
        SelectLSReverse()

    End Sub

    Private Sub btnLSLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSLoad.MouseHover
        ToolTipReverse.SetToolTip(Me.btnLSLoad, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub

    Private Sub btnLSDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLSDisplay.Click
        ' Display skips validation. It is enabled only after stored From/To values have been
        ' restored for the subordinate.
        SelectLSReverse()
    End Sub

    Private Sub btnLSDisplay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLSDisplay.MouseHover
        ToolTipReverse.SetToolTip(Me.btnLSDisplay, "Existing ratio * B / A ")
        ToolTipReverse.Active = True
    End Sub

#End Region

#Region "Note: Loan Stock Tab Datagridview Control"

    Private Sub dgvLS_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLS.CellEndEdit
        ' Editing and validation of cells, such as the editable ratio column, are handed to
        ' clsRevisedDataGridView, which receives the grid itself.
        clsRevisedDataGridView.revisedNonPriceDataGridCellEndEdit(dgvLS, e)
    End Sub

    Private Sub dgvLS_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLS.DataBindingComplete
        ' Runs after every rebind, including the Nothing-then-table rebind in LSRecalculate.
        clsRevisedDataGridView.ReviseLoanStockDataBinding(dgvLS)
    End Sub

    Private Sub dgvLS_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLS.CellValidating
        clsRevisedDataGridView.revisedNonPriceDataGridCellValidating(dgvLS, e)
    End Sub

#End Region

#Region "Note: Loan Stock picture Button in Loan Stock Tab(Reverse)"

    Private Sub LSpicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LSpicbox.Click
        ' Only one help window is kept. It opens as a child of the same MDI parent, and later
        ' clicks bring that window to the front instead of creating another.
        If frmReverseLS Is Nothing Then
            frmReverseLS = New frmReverseLSHelp
            frmReverseLS.MdiParent = Me.MdiParent
            frmReverseLS.Show()
        Else
            frmReverseLS.Activate()
        End If
    End Sub


#End Region

    'Check if Revised Option Tables have any bonus issued date after the issuedate of original data
    Private Sub OptionRatio()
        ' Both option tables are replaced with the results clsRevise returns for the current issue
        ' date.
        OptionDataTable = clsRevise.reviseOptionTable(OptionDataTable, Me.dpIssueDate.Text)
        OPtionEXDataTable = clsRevise.reviseOptionExercisePriceTable(OPtionEXDataTable, Me.dpIssueDate.Text)

        ' If no option rows remain, the ratio and exercise entries are disabled so no option
        ' recalculation can be started.
        If OptionDataTable.Rows.Count = 0 Then
            Me.txtOptionFrom.Enabled = False
            Me.txtOptionTo.Enabled = False
            Me.btnOptBonus.Enabled = False
        End If

        If OPtionEXDataTable.Rows.Count = 0 Then
            Me.txtOPAdjExer.Enabled = False
            Me.txtOPAdjMP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills dgvOPBonus and dgvOPPrice with the rows of the option picked in cboSub, whose text has
    ''' the form name_date, and fills in any revised values still empty.
    ''' </summary>
    Private Sub SelectOptionReverse()
        Dim i As Short
        Dim j As Short
        Dim strOPSub, strOPSubID As String
        Dim arrTemp() As String
        Dim DGCol As DataGridViewColumn

        With OptionTempRatioDataTable
            For i = 0 To CType(.Rows.Count - 1, Short)

                ' Rows are matched on name and issue date joined by "_" in strDateFormat. If none
                ' matches, j stays 0.
                If cboSub.Text = .Rows(i).Item("SubName") & "_" & Format(CDate(.Rows(i).Item("IssueDate")), strDateFormat) Then
                    j = i
                    Exit For
                End If
            Next
            With .Rows(j)
                ' A value already stored on the row is kept, and only empty fields take what is
                ' currently in the text boxes.
                If .Item("Rfrom") = "" Then .Item("Rfrom") = txtOptionFrom.Text
                If .Item("RTo") = "" Then .Item("RTo") = txtOptionTo.Text
                If .Item("RatioExcercise") = "" Then .Item("RatioExcercise") = txtOPAdjExer.Text
                If .Item("RatioMP") = "" Then .Item("RatioMP") = txtOPAdjMP.Text
            End With
        End With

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

        For Each DGCol In Me.dgvOPBonus.Columns
            DGCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        arrTemp = Split(Trim(Me.cboSub.Text), "_")
        strOPSub = arrTemp(0)
        strOPSubID = arrTemp(1)
        ' The date part is cut after its last "/" and followed by the four-digit year that CDate
        ' reads from it. For example, "12/05/24" becomes "12/05/2024", which is then compared with
        ' cell 4 as a date.
        strOPSubID = strOPSubID.Substring(0, CType(strOPSubID.LastIndexOf("/").ToString, Byte) + 1) & Year(CDate(strOPSubID)).ToString

        If Me.dgvOPBonus.Rows.Count > 0 Then
            Dim myCurrencyManager As CurrencyManager = Me.BindingContext(Me.dgvOPBonus.DataSource)
            Dim r As DataGridViewRow
            Dim k As Integer

            For k = 0 To myCurrencyManager.Count - 1
                r = Me.dgvOPBonus.Rows(k)
                ' Unlike the loan stock filter, this requires the issue date to match exactly, not
                ' to fall on or before a cutoff.
                If r.Cells(3).Value = strOPSub And r.Cells(4).Value = CDate(strOPSubID) Then
                    r.Visible = True
                Else
                    myCurrencyManager.SuspendBinding()
                    r.Visible = False
                End If


            Next k
        End If

        For i = 0 To CType(dgvOPBonus.Rows.Count - 1, Short)
            If Me.dgvOPBonus.Rows(i).Visible = True Then
                ' An empty cell 10 takes the value of cell 8. An empty cell 11 gets cell 9 *
                ' txtOptionFrom / txtOptionTo, so values already present are left as they are.
                If Me.dgvOPBonus.Rows(i).Cells(10).Value Is DBNull.Value Then
                    Me.dgvOPBonus.Rows(i).Cells(10).Value = Me.dgvOPBonus.Rows(i).Cells(8).Value
                End If

                If Me.dgvOPBonus.Rows(i).Cells(11).Value Is DBNull.Value Then
                    Dim db As Double
                    db = CDbl(Me.dgvOPBonus.Rows(i).Cells(9).Value * (CInt(Me.txtOptionFrom.Text) / CInt(Me.txtOptionTo.Text)))
                    Me.dgvOPBonus.Rows(i).Cells(11).Value = db.ToString("N6")
                End If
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

        For Each DGCol In Me.dgvOPPrice.Columns
            DGCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If Me.dgvOPPrice.Rows.Count > 0 Then
            Dim myCurrencyManager As CurrencyManager = Me.BindingContext(Me.dgvOPPrice.DataSource)
            Dim r As DataGridViewRow
            Dim k As Integer

            For k = 0 To myCurrencyManager.Count - 1
                r = Me.dgvOPPrice.Rows(k)
                If r.Cells(3).Value = strOPSub And r.Cells(4).Value = CDate(strOPSubID) Then
                    r.Visible = True
                Else
                    myCurrencyManager.SuspendBinding()
                    r.Visible = False
                End If
            Next k
        End If

        For i = 0 To CType(Me.dgvOPPrice.Rows.Count - 1, Short)
            If Me.dgvOPPrice.Rows(i).Visible = True Then
                If Me.dgvOPPrice.Rows(i).Cells(9).Value Is DBNull.Value Then
                    ' An empty cell 9 becomes cell 8 times the adjustment factor. For example,
                    ' 1.25 * 0.8 gives "1.0000". A filled cell is only reformatted to four
                    ' decimals.
                    Me.dgvOPPrice.Rows(i).Cells(9).Value = Convert.ToDouble(CDec(Me.dgvOPPrice.Rows(i).Cells(8).Value) * CDec(Me.txtOPAdjExer.Text)).ToString("N4")
                Else
                    Me.dgvOPPrice.Rows(i).Cells(9).Value = Convert.ToDouble(CDec(Me.dgvOPPrice.Rows(i).Cells(9).Value)).ToString("N4")
                End If
            End If
        Next
        ' Disabling the button and setting "Re" to 1 on the matched temp row marks the option as
        ' already loaded.
        Me.btnOptBonus.Enabled = False
        OptionTempRatioDataTable.Rows(j).Item("Re") = 1

    End Sub

    Private Sub cboSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSub.Enter
        ' These values are saved when the combo gains focus, so the previous option's name and
        ' entries are still available after the selection changes.
        strCboOpSub = cboSub.Text
        strOpFrom = txtOptionFrom.Text
        strOpTo = txtOptionTo.Text
        strOpExerPrice = txtOPAdjExer.Text
        strOpMrkPrice = txtOPAdjMP.Text
    End Sub

End Class
