' Runs the detail tab of the bonus issue form: it resets the preference, loan stock, option and
' warrant sections, works out the ordinary-share bonus, and saves or updates the record. For the
' ordinary bonus, Load reselects holdings for the issue date and sets each row's bonus to existing
' shares * A / B. After a calculation, editing A or B enables ReCal, which recomputes from the
' rows already in the grid. ClearData recreates the form-level DataTables that every section
' fills, and they go to saveRecord or updateRecord depending on gintMode. Boolean flags are set to
' False around each code-driven change to a combo or text box.
Imports FinEPS.clsReviseBtnFunction

Imports FinEPS.clsRevisedDataGridView


Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

#Region "Common Function"
    ''' <summary>
    ''' Resets all four dependent sections in the same order: rebuild tables, reload rows, fill the
    ''' subcategory dropdown, select the first entry or lock the inputs, then blank the ratio boxes
    ''' and grids. ClearData must run first because the loaders and dropdowns fill freshly emptied
    ''' tables and combos.
    ''' </summary>
    Private Sub clearObjectSub()
        ClearData()

        ' Inputs are re-enabled before PreferenceBonus, which disables them again when the issue
        ' date yields no preference rows. The else branch below also disables them when the
        ' dropdown ends up empty.
        Me.txtPrefFrom.Enabled = True
        Me.txtPrefTo.Enabled = True
        Me.btnConv.Enabled = True

        PreferenceBonus()
        If PreferenceDataTable.Rows.Count > 0 Then
            ' The subcategory table is built from the loaded rows, and the dropdown is filled from
            ' it using the section's filter string. With no rows the dropdown stays empty, because
            ' ClearData already cleared its items.
            Dim strPrefFilterStr As String = getDropDownFilterStr("pref")
            clsRevise.PrefSubcategory(PreferenceTempDataTable, PreferenceDataTable)
            clsLibrary.LoadDropdown(strPrefFilterStr, Me.cboPrefSub, PreferenceTempDataTable, "SubID", "SubName")
        End If
        If Me.cboPrefSub.Items.Count > 0 Then
            ' blnCboPrefSub is False only while index 0 is selected in code, so anything that
            ' reads it during that selection change sees False.
            Me.blnCboPrefSub = False
            Me.cboPrefSub.SelectedIndex = 0
            Me.blnCboPrefSub = True
        Else
            Me.txtPrefFrom.Enabled = False
            Me.txtPrefFrom.BackColor = Color.White
            Me.txtPrefTo.Enabled = False
            Me.txtPrefTo.BackColor = Color.White
            Me.btnConv.Enabled = False
        End If

        ' The same False/True framing is used around each ratio box, so the flag is False only
        ' while the box is blanked in code.
        Me.blnPrefRatioFrom = False
        Me.txtPrefFrom.Text = ""
        Me.blnPrefRatioFrom = True

        Me.blnPrefRatioTo = False
        Me.txtPrefTo.Text = ""
        Me.blnPrefRatioTo = True

        ' Removing the columns empties the grid completely, and the section's Recal and Display
        ' buttons start out disabled.
        Me.dgvPref.Columns.Clear()
        Me.btnPrefReCal.Enabled = False
        Me.btnPrefDisplay.Enabled = False

        Me.txtLSFrom.Enabled = True
        Me.txtLSTo.Enabled = True
        Me.btnLSLoad.Enabled = True

        ' Loan stock follows the preference sequence exactly: reload, subcategories, dropdown,
        ' then blank the boxes.
        LSBonus()
        If LoanStockDataTable.Rows.Count > 0 Then
            Dim strLSFilterStr As String = getDropDownFilterStr("loanStock")
            clsRevise.LSSubcategory(LoanStockTempDataTable, LoanStockDataTable)
            clsLibrary.LoadDropdown(strLSFilterStr, Me.cboLSSub, LoanStockTempDataTable, "SubID", "SubName")
        End If
        If Me.cboLSSub.Items.Count > 0 Then
            Me.blnLsSub = False
            Me.cboLSSub.SelectedIndex = 0
            Me.blnLsSub = True
        Else
            Me.txtLSFrom.Enabled = False
            Me.txtLSTo.Enabled = False
            Me.btnLSLoad.Enabled = False
        End If

        Me.blnLSFrom = False
        Me.txtLSFrom.Text = ""
        Me.blnLSFrom = True

        Me.blnLsTo = False
        Me.txtLSTo.Text = ""
        Me.blnLsTo = True
        Me.btnLSRecal.Enabled = False
        Me.btnLSDisplay.Enabled = False
        Me.dgvLS.Columns.Clear()

        Me.txtOptionFrom.Enabled = True
        Me.txtOptionTo.Enabled = True
        Me.txtOPAdjMP.Enabled = True
        Me.txtOPAdjExer.Enabled = True
        Me.btnOptBonus.Enabled = True

        ' Unlike the other three dropdowns, the option dropdown load also passes the "IssueDate"
        ' column.
        OptionRatio()
        If OptionDataTable.Rows.Count > 0 Then
            Dim strOPFilterStr As String = getDropDownFilterStr("option")
            clsRevise.Subcategory(OptionTempRatioDataTable, OptionDataTable)
            clsLibrary.LoadDropdown(strOPFilterStr, Me.cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate")
        End If
        If Me.cboSub.Items.Count > 0 Then
            Me.blnCboSub = False
            Me.cboSub.SelectedIndex = 0
            Me.blnCboSub = True
        Else
            Me.txtOptionFrom.Enabled = False
            Me.txtOptionTo.Enabled = False
            Me.txtOPAdjMP.Enabled = False
            Me.txtOPAdjExer.Enabled = False
            Me.btnOptBonus.Enabled = False
        End If

        Me.blnOpFrom = False
        Me.txtOptionFrom.Text = ""
        Me.blnOpFrom = True

        Me.blnOpTo = False
        Me.txtOptionTo.Text = ""
        Me.blnOpTo = True

        Me.blnOpExerPrice = False
        Me.txtOPAdjExer.Text = ""
        Me.blnOpExerPrice = True

        Me.blnOpMrkPrice = False
        Me.txtOPAdjMP.Text = ""
        Me.blnOpMrkPrice = True

        Me.btnOPRecal.Enabled = False
        Me.btnOPDisplay.Enabled = False
        ' Options and warrants each clear two grids, one for the bonus figures and one for prices.
        Me.dgvOPBonus.Columns.Clear()
        Me.dgvOPPrice.Columns.Clear()

        Me.txtWarrant.Enabled = True
        Me.txtWRFrom.Enabled = True
        Me.txtWRExerPrice.Enabled = True
        Me.txtERAdjust.Enabled = True
        Me.btnWRAllocate.Enabled = True

        WarrantBonus()
        If WarrantDataTable.Rows.Count > 0 Then
            Dim strWRFilterStr As String = getDropDownFilterStr("warrant")
            clsRevise.WarrantSubcategory(warrantTempRatioDataTable, WarrantDataTable)
            clsLibrary.LoadDropdown(strWRFilterStr, Me.cboWRSub, warrantTempRatioDataTable, "SubID", "SubName")
        End If
        If Me.cboWRSub.Items.Count > 0 Then
            Me.blnCboWrSub = False
            Me.cboWRSub.SelectedIndex = 0
            Me.blnCboWrSub = True
        Else
            Me.txtWarrant.Enabled = False
            Me.txtWRFrom.Enabled = False
            Me.txtWRExerPrice.Enabled = False
            Me.txtERAdjust.Enabled = False
            Me.btnWRAllocate.Enabled = False
        End If


        Me.blnWrFrom = False
        Me.txtWRFrom.Text = ""
        Me.blnWrFrom = True

        Me.blnWrTo = False
        ' txtWarrant is framed by blnWrTo and txtERAdjust by blnWrMrkPrice, as paired here.
        Me.txtWarrant.Text = ""
        Me.blnWrTo = True

        Me.blnWrExerPrice = False
        Me.txtWRExerPrice.Text = ""
        Me.blnWrExerPrice = True

        Me.blnWrMrkPrice = False
        Me.txtERAdjust.Text = ""
        Me.blnWrMrkPrice = True

        Me.btnWRRecal.Enabled = False
        Me.btnWRDisplay.Enabled = False
        Me.dgvWRBonus.Columns.Clear()
        Me.dgvWrExcerPrice.Columns.Clear()

    End Sub

    Private Sub tabBonusIssue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabBonusIssue.Click
        ' Clicking onto the tab at index 1 resets the form and enters insert mode. Clicking any
        ' other tab leaves the entered data untouched.
        If Me.tabBonusIssue.SelectedIndex = 1 Then
            Me.clearObject()
            Me.gintMode = EPSLibrary.FormMode.md_Insert
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.tabBonusIssue.SelectTab("tcpBrowse")
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' The reset and insert mode come before the tab switch, so the detail tab opens blank and
        ' ready for a new record.
        Me.clearObject()

        Me.gintMode = EPSLibrary.FormMode.md_Insert

        Me.tabBonusIssue.SelectTab("tcpDetail")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Call closeForm(Me)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete. The
        ' record removed is the current one in dgBonus, and the browse grid is then refreshed.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            deleteRecord(Me.dgBonus, "bonus issue", CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID)
            Call RefreshDG()
        End If
    End Sub

    Private Sub dgBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgBonus.DataBindingComplete
        clsRevisedDataGridView.revisedMainDGVDataBinding(Me.dgBonus, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' gintMode chooses the path: insert calls saveRecord, and any other mode calls
        ' updateRecord on the selected browse row.
        If Me.gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' Only the insert path checks market prices for the issue date. A False result
                ' ends the save here without any message from this method.
                If (Not EPSLibrary.CheckFullMrkPrice(Me.dpIssueDate.Text)) Then

                    Exit Sub
                End If

                ' The shared validation receives the ratio texts, the Load button, the four
                ' section Recal buttons and the four subcategory combos.
                If Not btnRevisedSaveValidation(Me.dpIssueDate.Text, Me.gintMode, Me.dgvBonus, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.btnLoad, Me.btnPrefReCal, Me.btnLSRecal, Me.btnOPRecal, Me.btnWRRecal, Me.cboPrefSub, Me.cboLSSub, Me.cboSub, Me.cboWRSub) Then

                    Exit Sub
                End If

                ' If the bonus grid has no rows, the save ends silently even after validation
                ' passes.
                If Me.dgvBonus.Rows.Count > 0 Then
                    If saveRecord(Me.dpIssueDate.Text, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID, Me.cboSubCategory.SelectedValue, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.dgvBonus, PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable) Then
                        ' The view returns to browse and the grid refreshes only when the save
                        ' reports True.
                        Me.tabBonusIssue.SelectTab("tcpBrowse")
                        Call RefreshDG()
                    End If
                End If
            End If
        Else
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                If Not btnRevisedSaveValidation(Me.dpIssueDate.Text, Me.gintMode, Me.dgvBonus, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.btnLoad, Me.btnPrefReCal, Me.btnLSRecal, Me.btnOPRecal, Me.btnWRRecal, Me.cboPrefSub, Me.cboLSSub, Me.cboSub, Me.cboWRSub) Then

                    Exit Sub
                End If
                If Me.dgvBonus.Rows.Count > 0 Then
                    ' The record ID comes from cell 0 of dgBonus's current row. A and B go through
                    ' CDbl and then CInt, which rounds half to even: "2.5" becomes 2 and "3.5"
                    ' becomes 4. The insert path passes the texts unchanged.
                    If updateRecord(Me.dpIssueDate.Text, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID, Me.dgBonus.CurrentRow.Cells(0).Value, CInt(CDbl(Me.txtRatioFrom.Text)), CInt(CDbl(Me.txtRatioTo.Text)), Me.dgvBonus, PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable) Then
                        Me.tabBonusIssue.SelectTab("tcpBrowse")
                        Call RefreshDG()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each table is set to Nothing and then replaced by a new, named, empty table. Every reset
    ''' therefore starts with no columns or rows, and the four subcategory combos lose their items.
    ''' </summary>
    Private Sub ClearData()
        PreferenceDataTable = Nothing
        PreferenceTempDataTable = Nothing
        LoanStockDataTable = Nothing
        LoanStockTempDataTable = Nothing
        OptionDataTable = Nothing
        OPtionEXDataTable = Nothing
        OptionTempRatioDataTable = Nothing
        WarrantDataTable = Nothing
        WarrantEXDataTable = Nothing
        warrantTempRatioDataTable = Nothing
        Me.cboPrefSub.Items.Clear()
        Me.cboLSSub.Items.Clear()
        Me.cboSub.Items.Clear()
        Me.cboWRSub.Items.Clear()

        PreferenceDataTable = New DataTable("PreferenceDataTable")
        PreferenceTempDataTable = New DataTable("PreferenceTempDataTable")
        LoanStockDataTable = New DataTable("LoanStockDataTable")
        LoanStockTempDataTable = New DataTable("LoanStockTempDataTable")
        OptionDataTable = New DataTable("BonusOptionTable")
        OPtionEXDataTable = New DataTable("OptionExercisetable")
        OptionTempRatioDataTable = New DataTable("OptionTempRatioDataTable")
        WarrantDataTable = New DataTable("WarrantDataTable")
        WarrantEXDataTable = New DataTable("WarrantEXDataTable")
        warrantTempRatioDataTable = New DataTable("warrantTempRatioDataTable")

    End Sub


    Private Sub tbcDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcDetail.Click
        ' Delegates to clsRevise, passing the bonus grid's row count, both ratio texts and the
        ' Load button's caption in lower case.
        clsRevise.revisedDetailTabClick(Me.tbcDetail, Me.dgvBonus.Rows.Count, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, btnLoad.Text.ToLower)

    End Sub
#End Region

#Region "Button"
    Private Sub SelectBonus()

        ' Fills dgvBonus with holdings as at the issue date for the "Bonus" action.
        ' ordBtnCalculation calls it only on the Load path.
        clsRevise.revisedOrdSelect(Me.dpIssueDate.Text, "Bonus", Me.dgvBonus)

    End Sub

#End Region

#Region "GridviewBasicFunction"
    Private Sub dgvBonus_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBonus.CellEndEdit

        ' After the shared edit handling, column 7 is totalled again into lblNoBonus so the label
        ' follows manual edits to bonus figures.
        revisedOrdDataGridCellEndEditAndCellValidated(Me.dgvBonus, "Bonus", e)

        calculateBonus(Me.dgvBonus, Me.lblNoBonus, 7)

    End Sub

    Private Sub dgvBonus_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBonus.CellValidated
        revisedOrdDataGridCellEndEditAndCellValidated(Me.dgvBonus, "Bonus", e)

    End Sub

    Private Sub dgvBonus_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvBonus.CellValidating
        revisedOrdDataGridCellValidating(Me.dgvBonus, "Bonus", e)

    End Sub

    ''' <summary>
    ''' Every column named here must exist in the bound source. Only TOTAL gets the N0 format,
    ''' because ordBtnCalculation already writes Bonus values as N0 text.
    ''' </summary>
    Private Sub dgvBonus_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvBonus.DataBindingComplete
        With Me.dgvBonus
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
            .Columns("TOTAL").DefaultCellStyle.Format = "N0"
            .Columns("TOTAL").Width = 145
            .Columns("TOTAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Bonus").HeaderText = "Bonus Shares"
            .Columns("Bonus").Width = 145
            .Columns("Bonus").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("OriIssueDate").Visible = False
            .Columns("TypeName").Visible = False

        End With
    End Sub
#End Region

#Region "Load Button"
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ' Load passes True, which takes the full path: reselect rows, recompute both totals and
        ' disable Load.
        Call ordBtnCalculation(True)
    End Sub
#End Region

#Region "ReCal Button"
    Private Sub btnOrdReCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrdReCal.Click
        ' ReCal passes False, which only recomputes column 7 from the rows already loaded and then
        ' disables ReCal.
        Call ordBtnCalculation(False)
    End Sub
#End Region

    ''' <summary>
    ''' Works out the ordinary bonus for both buttons. blnReCal True means the full reload (Load),
    ''' and False means recompute in place (ReCal).
    ''' </summary>
    Private Sub ordBtnCalculation(ByVal blnReCal As Boolean)
        ' Empty ratio boxes and a B of 0 are rejected here. A is checked before B, so only the
        ' first missing value is reported.
        If Me.txtRatioFrom.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdBonus, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

        ElseIf Me.txtRatioTo.Text = "" OrElse CInt(Me.txtRatioTo.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdExistOrd, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            If blnReCal Then
                SelectBonus()
            End If

            If Me.dgvBonus.Rows.Count > 0 Then
                Dim dgvBonusRow As Integer
                For dgvBonusRow = 0 To Me.dgvBonus.Rows.Count - 1
                    ' The bonus is column 6 (existing shares) * A / B, shown as whole shares with
                    ' separators. For example, 1,000 shares with A 1 and B 3 gives 333.33, shown
                    ' as "333"; 2,500 shares with A 2 and B 5 gives "1,000". The two ratio texts
                    ' are converted to numbers by late binding.
                    Me.dgvBonus.Rows(dgvBonusRow).Cells(7).Value = CDbl((Me.dgvBonus.Rows(dgvBonusRow).Cells(6).Value * Me.txtRatioFrom.Text) / Me.txtRatioTo.Text).ToString("N0")
                Next
            End If

            If blnReCal Then
                ' The existing-shares total is recomputed only after a reload, because ReCal never
                ' changes column 6.
                CalculateExisting(Me.dgvBonus, Me.lblExisting, 6)
            End If
            calculateBonus(Me.dgvBonus, Me.lblNoBonus, 7)
            Call NotAllowDGvSort(Me.dgvBonus)

            ' Each button disables itself once it has run.
            If blnReCal Then
                Me.btnLoad.Enabled = False

            Else
                Me.btnOrdReCal.Enabled = False
            End If

            ' intChange = 1 records that a calculation has been made. The TextChanged handlers
            ' then watch for the first edit to A or B.
            intChange = 1

        End If
    End Sub

    Private Sub btnLoad_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.MouseHover
        ToolTipBonus.SetToolTip(Me.btnLoad, "Number of existing shares * A / B")
        ToolTipBonus.Active = True

    End Sub

    Private Sub txtRatioFrom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioFrom.MouseHover
        ToolTipBonus.SetToolTip(Me.txtRatioFrom, "Please enter number of bonus share (""A"")")
        ToolTipBonus.Active = True

    End Sub

    Private Sub txtRatioFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioFrom.TextChanged
        ' Only non-empty text counts. Moving intChange to 2 means later edits skip this branch
        ' until the next calculation sets it back to 1.
        If Me.txtRatioFrom.Text <> "" And intChange = 1 Then
            intChange = 2
            Me.btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub txtRatioTo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioTo.MouseHover
        ToolTipBonus.SetToolTip(Me.txtRatioTo, "Please enter number of existing  ordinary share (""B"")")
        ToolTipBonus.Active = True

    End Sub

    Private Sub txtRatioTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRatioTo.TextChanged
        ' Same rule as for A: the first non-empty edit to B after a calculation enables ReCal.
        If Me.txtRatioTo.Text <> "" And intChange = 1 Then
            intChange = 2
            Me.btnOrdReCal.Enabled = True
        End If
    End Sub

    Private Sub OrdPicbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdPicbox.Click
        ' Keeps one help window, held in frmBonusOrd and opened as a child of this form's MDI
        ' parent. Later clicks bring that same window to the front.
        If frmBonusOrd Is Nothing Then

            Dim instance As New frmBonusIssueOrdHelp()
            instance.MdiParent = Me.MdiParent
            frmBonusOrd = instance
            instance.Show()
        Else
            frmBonusOrd.Activate()
        End If
    End Sub
    Private Sub PreferenceBonus()

        ' The empty table from ClearData is passed in and replaced by the revised preference rows
        ' for the issue date. With no rows, the preference inputs are locked.
        PreferenceDataTable = clsRevise.revisePreferenceTable(PreferenceDataTable, Me.dpIssueDate.Text)
        If PreferenceDataTable.Rows.Count = 0 Then
            Me.txtPrefFrom.Enabled = False
            Me.txtPrefTo.Enabled = False
            Me.btnConv.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Stores the entered preference ratio on the chosen subcategory, shows that subcategory's
    ''' preference rows, and fills in their adjusted values.
    ''' </summary>
    Private Sub selectPrefBonus()
        ' Only a numeric zero in From is rejected. IsNumeric runs first, so AndAlso never applies
        ' CInt to non-numeric text.
        If IsNumeric(Me.txtPrefFrom.Text) AndAlso CInt(Me.txtPrefFrom.Text) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        Dim rowd As Short
        Dim rowt As Integer
        Dim rArray As Short = 0

        With PreferenceTempDataTable
            ' Finds the temp row whose SubName matches the combo text. If nothing matches, rArray
            ' stays 0, so the first row receives the ratio and the Re mark.
            For rowd = 0 To .Rows.Count - 1
                If Me.cboPrefSub.Text = .Rows(rowd).Item("SubName") Then
                    rArray = rowd
                    Exit For
                End If
            Next
            With .Rows(rArray)
                ' Rfrom and Rto are written only while empty, so a ratio already stored for a
                ' subcategory is kept even if the boxes now hold different values.
                If .Item("Rfrom") = "" Then .Item("Rfrom") = Me.txtPrefFrom.Text
                If .Item("Rto") = "" Then .Item("Rto") = Me.txtPrefTo.Text
            End With
        End With

        With Me.dgvPref
            ' Clearing DataSource before rebinding regenerates the columns from
            ' PreferenceDataTable. Columns 0 through 10 become read-only and column 11 stays
            ' editable.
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
        For Each objCol As DataGridViewColumn In Me.dgvPref.Columns
            objCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If Me.dgvPref.Rows.Count > 0 Then
            ' A row that is the CurrencyManager's current position cannot be hidden while binding
            ' is active, so binding is suspended before each hide. Rows stay visible only when
            ' column 3 matches the chosen subcategory and column 4 falls on or before the issue
            ' date.
            Dim objCurrencyManager As CurrencyManager = DirectCast(Me.BindingContext(Me.dgvPref.DataSource), CurrencyManager)
            Dim intMaxRowIndex As Integer = objCurrencyManager.Count - 1
            For rowt = 0 To intMaxRowIndex
                With Me.dgvPref.Rows(rowt)
                    If (.Cells(3).Value = Me.cboPrefSub.Text And .Cells(4).Value <= CDate(Me.dpIssueDate.Text)) Then
                        .Visible = True
                    Else
                        objCurrencyManager.SuspendBinding()
                        .Visible = False
                    End If
                End With
            Next
        End If

        ' Only visible rows with empty cells are filled. Column 10 copies column 8, and column 11
        ' is column 9 * To / From to six decimals. For example, 4.5 with From 2 and To 3 gives
        ' 6.75, shown as "6.750000".
        For rowd = 0 To Me.dgvPref.Rows.Count - 1
            If Me.dgvPref.Rows(rowd).Visible = True Then
                If Me.dgvPref.Rows(rowd).Cells(10).Value Is DBNull.Value Then
                    Me.dgvPref.Rows(rowd).Cells(10).Value = Me.dgvPref.Rows(rowd).Cells(8).Value
                End If
                If Me.dgvPref.Rows(rowd).Cells(11).Value Is DBNull.Value Then
                    Me.dgvPref.Rows(rowd).Cells(11).Value = CDbl(Me.dgvPref.Rows(rowd).Cells(9).Value * (CInt(Me.txtPrefTo.Text) / CInt(Me.txtPrefFrom.Text))).ToString("N6")
                End If
            End If
        Next
        ' Convert is disabled, and Re = 1 on the temp row marks this subcategory's ratio as
        ' applied.
        Me.btnConv.Enabled = False
        PreferenceTempDataTable.Rows(rArray).Item("Re") = 1
    End Sub

    Private Sub cboPrefSub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrefSub.Enter
        ' Takes a snapshot of the subcategory and both ratio texts when the combo gains focus,
        ' before the user changes the selection.
        strCboPrefSub = Me.cboPrefSub.Text
        strPrefRatioFrom = Me.txtPrefFrom.Text
        strPrefRatioTo = Me.txtPrefTo.Text
    End Sub
End Class
