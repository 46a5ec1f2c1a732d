' Maintains share split records: the Browse tab lists saved splits in dgvSplit and the Detail tab
' builds one. New, or a click on tab index 1, calls clearObject and sets insert mode. btnNext
' checks market prices for the issue date, unlocks the detail tabs and calls clearObjectSub. That
' routine rebuilds the preference, loan stock, option and warrant sections into ten form-level
' DataTables. btnSave passes those tables, the ratio and dgvShareSplit to saveRecord or
' updateRecord according to gintMode, then returns to Browse and reloads the list. Each
' programmatic change to a section's combo or text box is bracketed by setting its matching bln
' flag False, then True.
Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the subcategory dropdown with rows of main category 1, showing Name and keeping ID as
    ''' the value, then loads the browse grid.
    ''' </summary>
    Private Sub frmShareSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load subcategory
        Call clsLibrary.cboMain(cboSubCategory, "Select ID,Name from SubCategory WHERE MainCategoryID = 1", "Name", "ID")

        'Refresh Datagridview
        Call refreshDG()
    End Sub

    ''' <summary>
    ''' Reloads the browse grid from the select statement built for code 4, the same code passed to
    ''' saveRecord, updateRecord and deleteRecord. It then decides the Delete button from both the
    ''' delete right and the row count.
    ''' </summary>
    Private Sub refreshDG()
        Dim dt As DataTable
        dt = clsLibrary.dtblMain(clsRevise.revisedMainDGVSelectStatement(4))
        dgvSplit.DataSource = dt

        ' sets delete button to false if no records and to true if records
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            ' A user with delete rights still gets a disabled button when the grid has no rows, so
            ' Delete is only offered when there is something to remove.
            If dgvSplit.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub tbcShareSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcShareSplit.Click
        ' Clicking onto the Detail tab always resets it and switches to insert mode, so reaching
        ' Detail by a tab click starts a new record rather than editing the selected row.
        If tbcShareSplit.SelectedIndex = 1 Then
            Call clearObject()
            gintMode = EPSLibrary.FormMode.md_Insert
        End If
    End Sub

    ''' <summary>
    ''' Resets the header for a new entry: the issue date becomes today, the header group becomes
    ''' editable, and the detail tabs and Save stay locked until btnNext succeeds.
    ''' </summary>
    Private Sub clearObject()
        dpIssueDate.Text = Now.Date
        gboData.Enabled = True
        tbcDetail.Enabled = False
        btnSave.Enabled = False
        intChange = 0
        tbcDetail.SelectTab(0)
        txtRatioFrom.Text = ""
        txtRatioTo.Text = ""
        dgvShareSplit.Columns.Clear()
        btnLoad.Enabled = True
        btnOrdReCal.Enabled = False
        ' Existing and split counts are shown as 0 until a load fills them.
        lblNoExisting.Text = 0
        lblSplit.Text = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the four sections in the same pattern. It enables the inputs, runs the section's
    ''' split routine, and, if the table has rows, derives its temp table and fills the dropdown. It
    ''' then selects the first item, or disables the inputs when the dropdown is empty. Finally it
    ''' blanks the ratio boxes, disables recalculate and display, and clears the grids.
    ''' </summary>
    Private Sub clearObjectSub()
        Dim SQLSelectStmt As String
        ' Must run first: it gives every section new empty tables and empty combo lists, so
        ' nothing from a previous Next carries over.
        Call ClearData()
        'Preference Tab
        txtPrefFrom.Enabled = True
        txtPrefTo.Enabled = True
        btnConv.Enabled = True
        Call PreferenceSplit()
        ' With zero preference rows the dropdown stays empty after ClearData, and the else branch
        ' below disables the preference inputs.
        If PreferenceDataTable.Rows.Count > 0 Then
            SQLSelectStmt = EPSLibrary.getDropDownFilterStr("pref")
            Call clsRevise.PrefSubcategory(PreferenceTempDataTable, PreferenceDataTable)
            Call clsLibrary.LoadDropdown(SQLSelectStmt, cboPrefSub, PreferenceTempDataTable, "SubID", "SubName")
        End If

        'Account name in preference
        If cboPrefSub.Items.Count > 0 Then
            ' The first item is selected with blnCboPrefSub cleared and is set back to True
            ' afterwards.
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True
        Else
            txtPrefFrom.Enabled = False
            ' Only the preference section resets the back colour of its disabled boxes to white.
            txtPrefFrom.BackColor = Color.White

            txtPrefTo.Enabled = False
            txtPrefTo.BackColor = Color.White

            btnConv.Enabled = False
        End If


        'Preference From and To 
        blnPrefRatioFrom = False
        txtPrefFrom.Text = ""
        blnPrefRatioFrom = True
        blnPrefRatioTo = False
        txtPrefTo.Text = ""
        blnPrefRatioTo = True

        'Buttons
        btnPrefReCal.Enabled = False
        btnPrefDisplay.Enabled = False
        dgvPref.Columns.Clear()

        'LS 
        txtLSFrom.Enabled = True
        txtLSTo.Enabled = True
        btnLSLoad.Enabled = True

        ' Loan stock follows the preference pattern, with cboLSSub and its own temp table.
        Call LSSplit()

        If LoanStockDataTable.Rows.Count > 0 Then
            SQLSelectStmt = EPSLibrary.getDropDownFilterStr("loanStock")
            Call clsRevise.LSSubcategory(LoanStockTempDataTable, LoanStockDataTable)
            Call clsLibrary.LoadDropdown(SQLSelectStmt, cboLSSub, LoanStockTempDataTable, "SubID", "SubName")
        End If

        If cboLSSub.Items.Count > 0 Then
            blnCboLSSub = False
            cboLSSub.SelectedIndex = 0
            blnCboLSSub = True
        Else
            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
        End If

        'Loan Stock From and To 
        blnLSFrom = False
        txtLSFrom.Text = ""
        blnLSFrom = True
        blnLsTo = False
        txtLSTo.Text = ""
        blnLsTo = True

        btnLSRecal.Enabled = False
        btnLSDisplay.Enabled = False
        dgvLS.Columns.Clear()

        'Option
        txtOptionFrom.Enabled = True
        txtOptionTo.Enabled = True
        txtOPAdjExer.Enabled = True
        txtOPAdjMP.Enabled = True
        btnOptBonus.Enabled = True

        Call OptionRatio()

        ' The option dropdown is loaded with an extra IssueDate argument, which the warrant load
        ' below passes as an empty string.
        If OptionDataTable.Rows.Count > 0 Then
            SQLSelectStmt = EPSLibrary.getDropDownFilterStr("option")
            Call clsRevise.Subcategory(OptionTempRatioDataTable, OptionDataTable)
            Call clsLibrary.LoadDropdown(SQLSelectStmt, cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate")
        End If

        If cboSub.Items.Count > 0 Then
            blnCboSub = False
            cboSub.SelectedIndex = 0
            blnCboSub = True
        Else
            txtOptionFrom.Enabled = False
            txtOptionTo.Enabled = False
            txtOPAdjMP.Enabled = False
            txtOPAdjExer.Enabled = False
            btnOptBonus.Enabled = False
        End If

        'Option From and To
        blnOpFrom = False
        txtOptionFrom.Text = ""
        blnOpFrom = True
        blnOpTo = False
        txtOptionTo.Text = ""
        blnOpTo = True

        ' The exercise price and market price boxes each have their own flag, separate from the
        ' From and To flags.
        blnOpExerPrice = False
        txtOPAdjExer.Text = ""
        blnOpExerPrice = True

        blnOpMrkPrice = False
        txtOPAdjMP.Text = ""
        blnOpMrkPrice = True

        btnOPRecal.Enabled = False
        btnOPDisplay.Enabled = False

        'dgvEvent and Price
        dgvOPBonus.Columns.Clear()
        dgvOPPrice.Columns.Clear()

        'Warrant
        txtWarrant.Enabled = True
        txtWRFrom.Enabled = True
        txtERAdjust.Enabled = True
        txtWRExerPrice.Enabled = True
        btnWRAllocate.Enabled = True

        Call WarrantSplit()

        ' The warrant section clears its bonus and exercise price grids at the end, but nothing
        ' here fills WarrantEXDataTable or OPtionEXDataTable.
        If WarrantDataTable.Rows.Count > 0 Then
            SQLSelectStmt = EPSLibrary.getDropDownFilterStr("warrant")
            Call clsRevise.WarrantSubcategory(warrantTempRatioDataTable, WarrantDataTable)
            Call clsLibrary.LoadDropdown(SQLSelectStmt, cboWRSub, warrantTempRatioDataTable, "SubID", "SubName", "")
        End If

        If cboWRSub.Items.Count > 0 Then
            blnCboWrSub = False
            cboWRSub.SelectedIndex = 0
            blnCboWrSub = True
        Else
            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            txtWRExerPrice.Enabled = False
            txtERAdjust.Enabled = False
            btnWRAllocate.Enabled = False
        End If


        ' txtWRFrom is guarded by blnWrFrom, txtWarrant by blnWrTo, txtWRExerPrice by
        ' blnWrExerPrice and txtERAdjust by blnWrMrkPrice.
        blnWrFrom = False
        txtWRFrom.Text = ""
        blnWrFrom = True
        blnWrTo = False
        txtWarrant.Text = ""
        blnWrTo = True

        blnWrExerPrice = False
        txtWRExerPrice.Text = ""
        blnWrExerPrice = True
        blnWrMrkPrice = False
        txtERAdjust.Text = ""
        blnWrMrkPrice = True

        btnWRRecal.Enabled = False
        btnWRDisplay.Enabled = False

        'dgvtypePrice and Price
        dgvWRBonus.Columns.Clear()
        dgvWrExcerPrice.Columns.Clear()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' If the market price check fails for the issue date, the header stays editable and the
        ' detail tabs stay locked.
        If Not EPSLibrary.CheckFullMrkPrice(dpIssueDate.Text) Then
            Exit Sub
        End If
        tbcDetail.Enabled = True
        ' The header is locked from here on; only clearObject makes it editable again.
        gboData.Enabled = False
        ' sets save button to false if no rights and to true if rights
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
        'clear other tabs
        Call clearObjectSub()
    End Sub

    ''' <summary>
    ''' Only switches tabs. Detail values remain until clearObject next runs.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcShareSplit.SelectTab("Browse")
    End Sub

#Region "CRUD"
    ''' <summary>
    ''' Insert asks for confirmation, rechecks the market price, validates and saves. Edit confirms
    ''' and validates, then skips the market price check. CInt on the ratio boxes throws on
    ''' non-numeric text, so validation must come before either call. After a failed save the user
    ''' stays on Detail.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim isSuccessfullyAdded, IsSuccessfullyUpdated As Boolean
        'gintMode 0 is add record
        'gintMode 1 is edit record
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

                If Not EPSLibrary.CheckFullMrkPrice(dpIssueDate.Text) Then
                    Exit Sub
                End If

                If Not clsReviseBtnFunction.btnRevisedSaveValidation(dpIssueDate.Text, gintMode, dgvShareSplit, txtRatioFrom.Text, txtRatioTo.Text, btnLoad, btnPrefReCal, btnLSRecal, btnOPRecal, _
                                                                     btnWRRecal, cboPrefSub, cboLSSub, cboSub, cboWRSub) Then
                    Exit Sub
                End If

                ' With no rows in dgvShareSplit nothing is saved, and no message is shown here.
                If dgvShareSplit.Rows.Count > 0 Then
                    isSuccessfullyAdded = clsReviseBtnFunction.saveRecord(dpIssueDate.Text, 4, CInt(cboSubCategory.SelectedValue), CInt(txtRatioFrom.Text), CInt(txtRatioTo.Text), dgvShareSplit, _
                                                                                PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, _
                                              OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable)

                    If isSuccessfullyAdded = True Then
                        tbcShareSplit.SelectTab("Browse")
                        Call refreshDG()
                    End If
                End If
            End If
        Else
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If Not clsReviseBtnFunction.btnRevisedSaveValidation(dpIssueDate.Text, gintMode, dgvShareSplit, txtRatioFrom.Text, txtRatioTo.Text, btnLoad, btnPrefReCal, btnLSRecal, btnOPRecal, _
                                                                       btnWRRecal, cboPrefSub, cboLSSub, cboSub, cboWRSub) Then
                    Exit Sub
                End If

                If dgvShareSplit.Rows.Count > 0 Then
                    ' The record to update is identified by the first cell of the row currently
                    ' selected in the browse grid.
                    IsSuccessfullyUpdated = clsReviseBtnFunction.updateRecord(dpIssueDate.Text, 4, CInt(dgvSplit.CurrentRow.Cells(0).Value), CInt(txtRatioFrom.Text), CInt(txtRatioTo.Text), dgvShareSplit, _
                                                                                   PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, _
                                                    OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable)
                    If IsSuccessfullyUpdated = True Then
                        tbcShareSplit.SelectTab("Browse")
                        Call refreshDG()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call clearObject()
        ' Mode is set before the tab switch, so the Detail tab opens in insert mode.
        gintMode = EPSLibrary.FormMode.md_Insert
        tbcShareSplit.SelectTab("Detail")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            ' deleteRecord works from the browse grid's selection with code 4; the refresh
            ' afterwards re-evaluates the Delete button for the new row count.
            Call clsReviseBtnFunction.deleteRecord(dgvSplit, "share split", 4)
            Call refreshDG()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

    ''' <summary>
    ''' Replaces all ten shared tables with new, named, empty ones, so the split routines and the
    ''' dropdown loads in clearObjectSub always start from empty tables.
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

        ' Combo items are cleared so LoadDropdown starts from an empty list, and an empty list
        ' afterwards means the section had no rows.
        cboPrefSub.Items.Clear()
        cboLSSub.Items.Clear()
        cboSub.Items.Clear()
        cboWRSub.Items.Clear()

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

#End Region

End Class
