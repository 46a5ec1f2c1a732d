' Lets the user browse, delete, create and edit reverse share split records, which are passed to
' the shared helpers with the code 5. Loading the form fills the subcategory combo and the browse
' grid. New, or clicking the tab strip on the Detail tab, resets the header and sets insert mode.
' Next checks the issue date, unlocks the detail tabs and rebuilds the preference, loan stock,
' option and warrant sections into fresh form-level DataTables. Save validates the input, then
' inserts or updates depending on gintMode, and returns to Browse with a refreshed grid.
Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

#Region "Event"

    ''' <summary>
    ''' The combo lists SubCategory rows whose MainCategoryID is 1, showing Name and using ID as the
    ''' value. btnSave_Click later reads that value to save a new record.
    ''' </summary>
    Private Sub frmReverse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        strSQL = "Select ID,Name from SubCategory WHERE MainCategoryID = 1"
        clsLibrary.cboMain(Me.cboSubCategory, strSQL, "Name", "ID")
        refreshDG()
    End Sub

    ''' <summary>
    ''' Rebuilds the browse grid from the query for code 5, then sets Delete. Delete is enabled only
    ''' when the user has delete access and the grid has rows. For example, with access but zero
    ''' rows, Delete stays disabled. The form calls this after loading, after a delete and after a
    ''' successful save or update.
    ''' </summary>
    Private Sub refreshDG()
        Dim strMainSQL As String
        Dim dtblMain As DataTable
        strMainSQL = clsRevise.revisedMainDGVSelectStatement(5)
        dtblMain = clsLibrary.dtblMain(strMainSQL)
        Me.dgvReverse.DataSource = dtblMain

        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvReverse.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not confirm the
        ' delete. The grid is refreshed only when the user answers Yes.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            clsReviseBtnFunction.deleteRecord(Me.dgvReverse, "reverse share split", 5)
            Call refreshDG()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The form is cleared and set to insert mode before the Detail tab is shown. Whatever
        ' record was being edited is therefore abandoned.
        clearObject()
        gintMode = EPSLibrary.FormMode.md_Insert
        Me.tbcReverse.SelectTab("Detail")
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'check Issue Date is not the full market price date
        If EPSLibrary.CheckFullMrkPrice(Me.dpIssueDate.Text) = False Then
            ' If the issue date is a full market price date, nothing below runs and the detail
            ' tabs stay locked.
            Exit Sub
        End If
        Me.tbcDetail.Enabled = True
        ' gboData is locked here and re-enabled only by clearObject. The header cannot change
        ' after the sections are built, unless the user starts over with New or the Detail tab
        ' reset.
        Me.gboData.Enabled = False
        Call clearObjectSub()
        ' Save becomes available only at this step, and only with save access, because clearObject
        ' always leaves it disabled.
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            Me.btnSave.Enabled = True
        Else
            Me.btnSave.Enabled = False
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This only switches tabs and keeps the detail state. The next New or Detail tab click is
        ' what clears it.
        Me.tbcReverse.SelectTab("Browse")
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Insert mode asks the share-issue question and re-checks the issue date. Any other mode
        ' asks the changes question and skips the date check.
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                'check Issue Date is not the full market price date
                If EPSLibrary.CheckFullMrkPrice(Me.dpIssueDate.Text) = False Then
                    Exit Sub
                End If
                ' Both branches hand the ratio texts to the validation helper before the CInt
                ' conversions below. Non-numeric text that got past validation would make CInt
                ' throw.
                If clsReviseBtnFunction.btnRevisedSaveValidation(dpIssueDate.Text, Me.gintMode, Me.dgvReverseSplit, txtRatioFrom.Text, txtRatioTo.Text, _
                btnLoad, btnPrefReCal, btnLSRecal, btnOPRecal, btnWRRecal, cboPrefSub, cboLSSub, cboSub, cboWRSub) = True Then
                    ' If the split grid has no rows, Save does nothing. This handler shows no
                    ' message and stays on the Detail tab.
                    If dgvReverseSplit.Rows.Count > 0 Then
                        ' Inserts use the selected subcategory ID together with every section's
                        ' working tables. The form returns to Browse only when the helper returns
                        ' True.
                        If clsReviseBtnFunction.saveRecord(dpIssueDate.Text, 5, CInt(cboSubCategory.SelectedValue), CInt(txtRatioFrom.Text), CInt(txtRatioTo.Text), Me.dgvReverseSplit, PreferenceDataTable, PreferenceTempDataTable, _
                     LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable) = True Then
                            Me.tbcReverse.SelectTab("Browse")
                            Call refreshDG()
                        End If
                    End If

                End If
            End If
        Else
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If clsReviseBtnFunction.btnRevisedSaveValidation(dpIssueDate.Text, Me.gintMode, Me.dgvReverseSplit, txtRatioFrom.Text, txtRatioTo.Text, _
                btnLoad, btnPrefReCal, btnLSRecal, btnOPRecal, btnWRRecal, cboPrefSub, cboLSSub, cboSub, cboWRSub) = True Then
                    If dgvReverseSplit.Rows.Count > 0 Then
                        ' The record ID comes from the first cell of the browse grid's current
                        ' row, so that row decides which record is updated.
                        If clsReviseBtnFunction.updateRecord(dpIssueDate.Text, 5, CInt(Me.dgvReverse.CurrentRow.Cells(0).Value), CInt(txtRatioFrom.Text), CInt(txtRatioTo.Text), Me.dgvReverseSplit, PreferenceDataTable, PreferenceTempDataTable, _
                                             LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable) = True Then
                            Me.tbcReverse.SelectTab("Browse")
                            Call refreshDG()
                        End If
                    End If
                End If
            End If
        End If


    End Sub

    Private Sub tbcReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcReverse.Click
        ' SelectedIndex 1 is the Detail tab. Clicking the strip while it is selected clears the
        ' form and forces insert mode, replacing any other mode held in gintMode.
        If Me.tbcReverse.SelectedIndex = 1 Then
            Call clearObject()
            gintMode = EPSLibrary.FormMode.md_Insert
        End If
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns the header to a blank insert state. The issue date is set to today, the header is
    ''' editable, the detail tabs are disabled on their first page and both ratios are blank. The
    ''' split grid loses its columns, both counters show 0, only Load is enabled, and intChange is
    ''' reset to 0.
    ''' </summary>
    Private Sub clearObject()
        Me.dpIssueDate.Text = Now.Date
        Me.gboData.Enabled = True
        Me.tbcDetail.Enabled = False
        Me.tbcDetail.SelectTab(0)
        intChange = 0
        txtRatioFrom.Text = ""
        txtRatioTo.Text = ""
        dgvReverseSplit.Columns.Clear()
        lblNoExisting.Text = 0
        lblReverse.Text = 0
        btnLoad.Enabled = True
        btnOrdReCal.Enabled = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the preference, loan stock, option and warrant sections in turn, each the same way.
    ''' First the inputs are enabled and the section's source table is filled. When the table has
    ''' rows, a subcategory table is derived from it and the dropdown is loaded through a filter. If
    ''' the dropdown then has no items, the inputs are disabled. Every section ends with its texts
    ''' blanked, its recalc and display buttons disabled and its grids emptied of columns.
    ''' </summary>
    Private Sub clearObjectSub()
        Dim strPrefDropdownFilter, strLSDropdownFilter, strOptionDropDownFilter, strWarrantDropDownFilter As String
        ' This must run first, because the Rows.Count and Items.Count checks below rely on new,
        ' empty tables and cleared combos.
        Call ClearData()

        'call clear preference
        txtPrefFrom.Enabled = True
        txtPrefTo.Enabled = True
        btnConv.Enabled = True
        PreferenceReverse()


        ' With no preference rows the dropdown stays empty after ClearData, so the Else branch
        ' below disables the section.
        If PreferenceDataTable.Rows.Count > 0 Then
            strPrefDropdownFilter = EPSLibrary.getDropDownFilterStr("pref")

            clsRevise.PrefSubcategory(PreferenceTempDataTable, PreferenceDataTable)

            clsLibrary.LoadDropdown(strPrefDropdownFilter, cboPrefSub, PreferenceTempDataTable, "SubID", "SubName")
        End If

        If cboPrefSub.Items.Count > 0 Then
            ' The flag is False only while code sets the first item, and is restored to True
            ' straight after. The same pattern wraps every programmatic text reset below.
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True
        Else
            txtPrefFrom.Enabled = False
            ' Only the preference section also resets BackColor on its disabled text boxes.
            txtPrefFrom.BackColor = Color.White
            txtPrefTo.Enabled = False
            txtPrefTo.BackColor = Color.White
            btnConv.Enabled = False
        End If


        blnPrefRatioFrom = False
        txtPrefFrom.Text = ""
        blnPrefRatioFrom = True
        blnPrefRatioTo = False
        txtPrefTo.Text = ""
        blnPrefRatioTo = True
        btnPrefReCal.Enabled = False
        btnPrefDisplay.Enabled = False
        dgvPref.Columns.Clear()


        'call clear LoanStock
        txtLSFrom.Enabled = True
        txtLSTo.Enabled = True
        btnLSLoad.Enabled = True
        LSReverse()

        If LoanStockDataTable.Rows.Count > 0 Then
            strLSDropdownFilter = EPSLibrary.getDropDownFilterStr("loanStock")

            clsRevise.LSSubcategory(LoanStockTempDataTable, LoanStockDataTable)
            clsLibrary.LoadDropdown(strLSDropdownFilter, cboLSSub, LoanStockTempDataTable, "SubID", "SubName")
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

        blnLSFrom = False
        txtLSFrom.Text = ""
        blnLSFrom = True

        blnLSTo = False
        txtLSTo.Text = ""
        blnLSTo = True

        btnLSRecal.Enabled = False
        btnLSDisplay.Enabled = False
        dgvLS.Columns.Clear()



        'call clear OPtion
        txtOptionFrom.Enabled = True
        txtOptionTo.Enabled = True
        txtOPAdjExer.Enabled = True
        txtOPAdjMP.Enabled = True
        btnOptBonus.Enabled = True
        OptionRatio()

        If OptionDataTable.Rows.Count > 0 Then
            strOptionDropDownFilter = EPSLibrary.getDropDownFilterStr("option")

            clsRevise.Subcategory(OptionTempRatioDataTable, OptionDataTable)
            ' The option dropdown is the only one also given the IssueDate column.
            clsLibrary.LoadDropdown(strOptionDropDownFilter, cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate")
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

        blnOpFrom = False
        txtOptionFrom.Text = ""
        blnOpFrom = True

        blnOpTo = False
        txtOptionTo.Text = ""
        blnOpTo = True

        blnOpExerPrice = False
        txtOPAdjExer.Text = ""
        blnOpExerPrice = True
        blnOpMrkPrice = False
        txtOPAdjMP.Text = ""
        blnOpMrkPrice = True

        btnOPRecal.Enabled = False
        btnOPDisplay.Enabled = False
        dgvOPBonus.Columns.Clear()
        dgvOPPrice.Columns.Clear()


        'call clear Warrant
        txtWarrant.Enabled = True
        txtWRFrom.Enabled = True
        txtWRExerPrice.Enabled = True
        txtERAdjust.Enabled = True
        btnWRAllocate.Enabled = True
        WarrantReverse()

        If WarrantDataTable.Rows.Count > 0 Then
            strWarrantDropDownFilter = EPSLibrary.getDropDownFilterStr("warrant")

            clsRevise.WarrantSubcategory(warrantTempRatioDataTable, WarrantDataTable)

            clsLibrary.LoadDropdown(strWarrantDropDownFilter, cboWRSub, warrantTempRatioDataTable, "SubID", "SubName")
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
        dgvWRBonus.Columns.Clear()
        dgvWrExcerPrice.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Each field is set to Nothing and then immediately replaced with a new named table, so
    ''' afterwards no field is Nothing. The four combos are emptied so their item counts reflect
    ''' only the next load.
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
