' Resets and reloads the four detail tabs of the right-issue form: preference, loan stock, option
' and warrant. clearObjectSub rebuilds every tab to its blank entry state. The dgvRight
' double-click handler fills the header fields, the issue grid and each tab from stored data for
' the chosen row, then puts the form into update mode. Both paths share the form-level DataTables
' and subcategory combos, and both call ClearData first so that every row and item count starts
' from zero. Around each programmatic Text or SelectedIndex change, a matching bln flag is lowered
' and then raised again.
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns every tab to its blank entry state. Each section enables its inputs and reloads its
    ''' source table, and fills the subcategory combo only when that table has rows. It then selects
    ''' the first entry, or disables the inputs when the combo is empty. Finally it blanks the
    ''' texts, disables recalculate and display, and drops the grid columns. The four sections
    ''' follow the same steps and share only strFilter.
    ''' </summary>
    Private Sub clearObjectSub()
        Dim strFilter As String
        'prm
        Call ClearData()
        Me.txtPrefFrom.Enabled = True
        Me.txtPrefTo.Enabled = True
        Me.btnConv.Enabled = True

        'prm
        PreferenceRight()
        ' With no preference rows the combo stays empty from ClearData, and the Else branch below
        ' disables the inputs.
        If PreferenceDataTable.Rows.Count > 0 Then
            ' strFilter is overwritten by each section before use, so no value carries from one
            ' tab to the next.
            strFilter = EPSLibrary.getDropDownFilterStr("pref")
            clsRevise.PrefSubcategory(PreferenceTempDataTable, PreferenceDataTable)
            clsLibrary.LoadDropdown(strFilter, cboPrefSub, PreferenceTempDataTable, "SubID", "SubName", "")
        End If
        If cboPrefSub.Items.Count > 0 Then
            ' Setting SelectedIndex raises SelectedIndexChanged at once; lowering blnCboPrefSub
            ' first means anything reading it during that event sees False, and it is True again
            ' afterwards.
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True
        Else
            Me.txtPrefFrom.Enabled = False
            ' Disabled preference boxes are given a white background; the other tabs leave
            ' BackColor as it is.
            Me.txtPrefFrom.BackColor = Color.White
            Me.txtPrefTo.Enabled = False
            Me.txtPrefTo.BackColor = Color.White
            Me.btnConv.Enabled = False
        End If
        ' Each text is cleared between a False/True pair of its own flag, so the TextChanged
        ' raised by the assignment sees the flag lowered.
        blnPrefRatioFrom = False
        Me.txtPrefFrom.Text = ""
        blnPrefRatioFrom = True
        blnPrefRatioTo = False
        Me.txtPrefTo.Text = ""
        blnPrefRatioTo = True
        ' Recalculate and display start disabled, and removing the grid columns leaves no layout
        ' from an earlier record.
        Me.btnPrefReCal.Enabled = False
        Me.btnPrefDisplay.Enabled = False
        dgvPref.Columns.Clear()


        'LS
        Me.txtLSFrom.Enabled = True
        Me.txtLSTo.Enabled = True
        Me.btnLSLoad.Enabled = True
        ' Loan stock follows the same sequence as the preference tab, with its own tables, combo
        ' and flags.
        LSRight()
        If LoanStockDataTable.Rows.Count > 0 Then
            strFilter = EPSLibrary.getDropDownFilterStr("loanStock")
            clsRevise.LSSubcategory(LoanStockTempDataTable, LoanStockDataTable)
            clsLibrary.LoadDropdown(strFilter, cboLSSub, LoanStockTempDataTable, "SubID", "SubName", "")
        End If
        If cboLSSub.Items.Count > 0 Then
            blnCboLSSub = False
            cboLSSub.SelectedIndex = 0
            blnCboLSSub = True
        Else
            Me.txtLSFrom.Enabled = False
            Me.txtLSTo.Enabled = False
            Me.btnLSLoad.Enabled = False
        End If
        blnLSFrom = False
        Me.txtLSFrom.Text = ""
        blnLSFrom = True
        blnLsTo = False
        Me.txtLSTo.Text = ""
        blnLsTo = True
        Me.btnLSRecal.Enabled = False
        Me.btnLSDisplay.Enabled = False
        dgvLS.Columns.Clear()


        'Option
        Me.txtOptionFrom.Enabled = True
        Me.txtOptionTo.Enabled = True
        Me.txtOPAdjExer.Enabled = True
        Me.txtOPAdjMP.Enabled = True
        Me.btnOptBonus.Enabled = True
        ' Only the option dropdown is given IssueDate as a further column; the other three pass an
        ' empty string in that place.
        OptionRatio()
        If OptionDataTable.Rows.Count > 0 Then
            strFilter = EPSLibrary.getDropDownFilterStr("option")
            clsRevise.Subcategory(OptionTempRatioDataTable, OptionDataTable)
            clsLibrary.LoadDropdown(strFilter, cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate")
        End If
        If cboSub.Items.Count > 0 Then
            blnCboSub = False
            cboSub.SelectedIndex = 0
            blnCboSub = True
        Else
            Me.txtOptionFrom.Enabled = False
            Me.txtOptionTo.Enabled = False
            Me.txtOPAdjMP.Enabled = False
            Me.txtOPAdjExer.Enabled = False
            Me.btnOptBonus.Enabled = False
        End If
        blnOpFrom = False
        Me.txtOptionFrom.Text = ""
        blnOpFrom = True
        blnOpTo = False
        Me.txtOptionTo.Text = ""
        blnOpTo = True
        blnOpExerPrice = False
        Me.txtOPAdjExer.Text = ""
        blnOpExerPrice = True
        blnOpMrkPrice = False
        Me.txtOPAdjMP.Text = ""
        blnOpMrkPrice = True
        Me.btnOPRecal.Enabled = False
        Me.btnOPDisplay.Enabled = False
        ' The option tab has two grids, and both lose their columns.
        dgvOPBonus.Columns.Clear()
        dgvOPPrice.Columns.Clear()

        'Warrant
        Me.txtWarrant.Enabled = True
        Me.txtWRFrom.Enabled = True
        Me.txtERAdjust.Enabled = True
        Me.txtWRExerPrice.Enabled = True
        Me.btnWRAllocate.Enabled = True
        WarrantRight()
        If WarrantDataTable.Rows.Count > 0 Then
            strFilter = EPSLibrary.getDropDownFilterStr("warrant")
            clsRevise.WarrantSubcategory(warrantTempRatioDataTable, WarrantDataTable)
            clsLibrary.LoadDropdown(strFilter, cboWRSub, warrantTempRatioDataTable, "SubID", "SubName", "")
        End If
        If cboWRSub.Items.Count > 0 Then
            blnCboWrSub = False
            cboWRSub.SelectedIndex = 0
            blnCboWrSub = True
        Else
            Me.txtWarrant.Enabled = False
            Me.txtWRFrom.Enabled = False
            Me.txtWRExerPrice.Enabled = False
            Me.txtERAdjust.Enabled = False
            Me.btnWRAllocate.Enabled = False
        End If
        blnWrFrom = False
        Me.txtWRFrom.Text = ""
        blnWrFrom = True
        blnWrTo = False
        Me.txtWarrant.Text = ""
        blnWrTo = True
        blnWrExerPrice = False
        Me.txtWRExerPrice.Text = ""
        blnWrExerPrice = True
        blnWrMrkPrice = False
        Me.txtERAdjust.Text = ""
        blnWrMrkPrice = True
        Me.btnWRRecal.Enabled = False
        Me.btnWRDisplay.Enabled = False
        ' The warrant tab likewise clears both of its grids.
        dgvWRBonus.Columns.Clear()
        dgvWrExcerPrice.Columns.Clear()

    End Sub

    ''' <summary>
    ''' Replaces each of the ten form-level tables with a new empty DataTable and empties the four
    ''' subcategory combos. Callers rely on this so that later Rows.Count tests start at zero, and
    ''' so that combo indexes refer only to items added afterwards. Only the combo items are cleared
    ''' here; texts, buttons and grids are reset by the callers.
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

    ''' <summary>
    ''' Loads the double-clicked record for editing. Header fields come from dgvRight's current row.
    ''' The issue grid comes from a query built from the key in cell 0 and the formatted date, and
    ''' each tab comes from tables fetched with that same key and date. Each tab then either shows
    ''' its first subcategory's stored ratios with Display enabled, or is blanked and disabled.
    ''' </summary>
    Private Sub dgvRight_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRight.CellDoubleClick
        ' RowIndex -1 is the column header row, so double-clicking it changes nothing.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        ' These row indexes are Short locals that start at 0 on each call, so when no table row
        ' matches the combo text, row 0 is read.
        Dim intRow As Short
        Dim RNO As Short
        Dim nrow As Short
        Dim lrow As Short
        Dim wrow As Short
        Dim strSQL As String
        Dim xDate As String
        Dim str() As String
        Dim issueTable As DataTable

        gintMode = EPSLibrary.FormMode.md_Update
        ' Clears the tables and combos before they are reloaded for this record.
        Call ClearData()

        With dgvRight.CurrentRow
            cboSubCategory.Text = .Cells(1).Value
            dpIssueDate.Text = .Cells(2).Value
            ' xDate is the issue date as formatted by clsLibrary; it is passed with the key in
            ' cell 0 to every load below.
            xDate = clsLibrary.formatDate(.Cells(2).Value)

            ' Cell 3 holds the ratio as from:to, so '1:4' splits into '1' and '4'. Because str(1)
            ' is read, the text needs a colon.
            str = Split(Trim(.Cells(3).Value), ":")
            txtRatioFrom.Text = str(0)
            txtRatioTo.Text = str(1)
            ' "N" followed by DecimalPoint formats with group separators and that many decimals;
            ' with DecimalPoint 2, the value 1234.5 shows as 1,234.50 under an en-US culture.
            txtCumRight.Text = CType(.Cells(4).Value, Double).ToString("N" & txtCumRight.DecimalPoint)
            txtIssuePrice.Text = CType(.Cells(5).Value, Double).ToString("N" & txtIssuePrice.DecimalPoint)
        End With

        strSQL = clsRevise.reviseDCOrdSelectStatement("RightIssue", dgvRight.CurrentRow.Cells(0).Value, xDate)
        issueTable = clsLibrary.dtblMain(strSQL)
        With dgvRightIssue
            .DataSource = issueTable
            ' Columns 0 to 6 are locked, while any column from 7 on stays editable; column 7 is
            ' the index passed to calculateBonus below.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
        End With

        ' Both calculations run after binding so they see the loaded rows; index 6 goes with
        ' lblNoExisting and index 7 with lblRight.
        Call clsLibrary.CalculateExisting(dgvRightIssue, lblNoExisting, 6)
        Call clsLibrary.calculateBonus(dgvRightIssue, lblRight, 7)

        clsLibrary.NotAllowDGvSort(dgvRightIssue)

        ''prm
        PreferenceDataTable = clsRevise.revisedDCPreferenceTable(PreferenceDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvPref.Columns.Clear()
        If PreferenceDataTable.Rows.Count > 0 Then
            PreferenceTempDataTable = clsRevise.revisedDCPrefTempTable(dgvRight.CurrentRow.Cells(0).Value)
            clsLibrary.CDCNonOPtionLoadDropDown(cboPrefSub, PreferenceTempDataTable, "SubID", "SubName", "pref")
        End If
        If cboPrefSub.Items.Count > 0 Then
            blnCboPrefSub = False
            cboPrefSub.SelectedIndex = 0
            blnCboPrefSub = True
            ' Looks for the first temp row whose SubName equals the selected combo text, and fills
            ' the ratio boxes from its stored Rfrom and Rto.
            With PreferenceTempDataTable
                For intRow = 0 To .Rows.Count - 1
                    If cboPrefSub.Text = .Rows(intRow).Item("SubName") Then
                        RNO = intRow
                        Exit For
                    End If
                Next
                blnPrefRatioFrom = False
                txtPrefFrom.Text = .Rows(RNO).Item("Rfrom")
                blnPrefRatioFrom = True
                blnPrefRatioTo = False
                txtPrefTo.Text = .Rows(RNO).Item("Rto")
                blnPrefRatioTo = True
                txtPrefFrom.Enabled = True
                txtPrefTo.Enabled = True
            End With
            ' With stored ratios shown, Display is enabled, while convert and recalculate are
            ' disabled here.
            btnConv.Enabled = False
            btnPrefDisplay.Enabled = True
            btnPrefReCal.Enabled = False
        Else
            blnPrefRatioFrom = False
            txtPrefFrom.Text = ""
            blnPrefRatioFrom = True
            blnPrefRatioTo = False
            txtPrefTo.Text = ""
            blnPrefRatioTo = True
            txtPrefFrom.Enabled = False
            txtPrefTo.Enabled = False
            btnConv.Enabled = False
            btnPrefReCal.Enabled = False
            btnPrefDisplay.Enabled = False
        End If

        'LS
        LoanStockDataTable = clsRevise.revisedDCLoanStockTable(LoanStockDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvLS.Columns.Clear()
        If LoanStockDataTable.Rows.Count > 0 Then
            LoanStockTempDataTable = clsRevise.revisedDCLSTempTable(dgvRight.CurrentRow.Cells(0).Value)
            clsLibrary.CDCNonOPtionLoadDropDown(cboLSSub, LoanStockTempDataTable, "SubID", "SubName", "loanStock")
        End If
        If cboLSSub.Items.Count > 0 Then
            blnCboLSSub = False
            cboLSSub.SelectedIndex = 0
            blnCboLSSub = True
            With LoanStockTempDataTable
                For intRow = 0 To .Rows.Count - 1
                    If cboLSSub.Text = .Rows(intRow).Item("SubName") Then
                        lrow = intRow
                        Exit For
                    End If
                Next

                ' The ratio boxes are enabled, but the load button stays disabled while the stored
                ' ratios are shown.
                txtLSFrom.Enabled = True
                txtLSTo.Enabled = True
                btnLSLoad.Enabled = False
                blnLSFrom = False
                txtLSFrom.Text = .Rows(lrow).Item("Rfrom")
                blnLSFrom = True
                blnLsTo = False
                txtLSTo.Text = .Rows(lrow).Item("Rto")
                blnLsTo = True


            End With
            btnLSDisplay.Enabled = True
            btnLSRecal.Enabled = False
        Else
            ' These texts are cleared without lowering blnLSFrom and blnLsTo, so both stay True
            ' during the TextChanged events this raises, unlike the matching steps on the other
            ' tabs.
            txtLSFrom.Text = ""
            txtLSTo.Text = ""
            txtLSFrom.Enabled = False
            txtLSTo.Enabled = False
            btnLSLoad.Enabled = False
            btnLSRecal.Enabled = False
            btnLSDisplay.Enabled = False
        End If

        'option
        OptionDataTable = clsRevise.revisedDCOptionTable(OptionDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvOPBonus.Columns.Clear()
        If OptionDataTable.Rows.Count > 0 Then
            OptionTempRatioDataTable = clsRevise.revisedDCOptionTempTable(dgvRight.CurrentRow.Cells(0).Value)
            clsLibrary.CDCOptionLoadDropDown(cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate", "option")
        End If
        ' The exercise-price table is fetched whether or not any option rows were found.
        OPtionEXDataTable = clsRevise.revisedDCOptionExercisePriceTable(OPtionEXDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvOPPrice.Columns.Clear()
        If cboSub.Items.Count > 0 Then
            blnCboSub = False
            cboSub.SelectedIndex = 0
            blnCboSub = True
            With OptionTempRatioDataTable
                For intRow = 0 To .Rows.Count - 1
                    ' Option entries carry the issue date. A row matches when its SubName, an
                    ' underscore and its IssueDate formatted with EPSLibrary.strDateFormat
                    ' together equal the combo text, so two entries with the same SubName are told
                    ' apart by date.
                    If cboSub.Text = (.Rows(intRow).Item("SubName") & "_" & Format(CDate(.Rows(intRow).Item("IssueDate")), EPSLibrary.strDateFormat)) Then
                        nrow = intRow
                        Exit For
                    End If
                Next

                ' Besides the from and to ratios, this row's RatioExcercise and RatioMP fill the
                ' adjusted exercise and market price boxes, each under its own flag.
                blnOpFrom = False
                txtOptionFrom.Text = .Rows(nrow).Item("Rfrom")
                blnOpFrom = True
                blnOpTo = False
                txtOptionTo.Text = .Rows(nrow).Item("Rto")
                blnOpTo = True
                blnOpExerPrice = False
                txtOPAdjExer.Text = .Rows(nrow).Item("RatioExcercise")
                blnOpExerPrice = True
                blnOpMrkPrice = False
                txtOPAdjMP.Text = .Rows(nrow).Item("RatioMP")
                blnOpMrkPrice = True

                txtOptionFrom.Enabled = True
                txtOptionTo.Enabled = True
                ' The bonus button is disabled while stored ratios are shown; the four inputs stay
                ' editable.
                btnOptBonus.Enabled = False
                txtOPAdjExer.Enabled = True
                txtOPAdjMP.Enabled = True

            End With
            btnOPDisplay.Enabled = True
            btnOPRecal.Enabled = False
        Else
            txtOptionFrom.Enabled = False
            txtOptionTo.Enabled = False
            btnOptBonus.Enabled = False
            txtOPAdjExer.Enabled = False
            txtOPAdjMP.Enabled = False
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
            btnOPDisplay.Enabled = False
            btnOPRecal.Enabled = False
        End If

        'Warrant
        WarrantDataTable = clsRevise.revisedDCWarrantTable(WarrantDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvWRBonus.Columns.Clear()
        If WarrantDataTable.Rows.Count > 0 Then
            warrantTempRatioDataTable = clsRevise.revisedDCWarrantTempTable(dgvRight.CurrentRow.Cells(0).Value)
            clsLibrary.CDCNonOPtionLoadDropDown(cboWRSub, warrantTempRatioDataTable, "SubID", "SubName", "warrant")

        End If
        ' As with options, the warrant exercise-price table is fetched even when the warrant table
        ' is empty.
        WarrantEXDataTable = clsRevise.revisedDCWarrantExercisePriceTable(WarrantEXDataTable, xDate, dgvRight.CurrentRow.Cells(0).Value)
        dgvWrExcerPrice.Columns.Clear()
        If cboWRSub.Items.Count > 0 Then
            blnCboWrSub = False
            cboWRSub.SelectedIndex = 0
            blnCboWrSub = True
            With warrantTempRatioDataTable
                For intRow = 0 To .Rows.Count - 1
                    ' Warrant entries match on SubName alone; wrow stays 0 if nothing matches.
                    If cboWRSub.Text = .Rows(intRow).Item("SubName") Then
                        wrow = intRow
                        Exit For
                    End If
                Next
                blnWrFrom = False
                ' txtWRFrom takes Rfrom and txtWarrant takes Rto; the next two boxes take
                ' RatioExcercise and RatioMP.
                txtWRFrom.Text = .Rows(wrow).Item("Rfrom")
                blnWrFrom = True
                blnWrTo = False
                txtWarrant.Text = .Rows(wrow).Item("Rto")
                blnWrTo = True
                blnWrExerPrice = False
                txtWRExerPrice.Text = .Rows(wrow).Item("RatioExcercise")
                blnWrExerPrice = True
                blnWrMrkPrice = False
                txtERAdjust.Text = .Rows(wrow).Item("RatioMP")
                blnWrMrkPrice = True
                txtWarrant.Enabled = True
                txtWRFrom.Enabled = True
                btnWRAllocate.Enabled = False
                txtWRExerPrice.Enabled = True
                txtERAdjust.Enabled = True
                btnWRDisplay.Enabled = True
                btnWRRecal.Enabled = False
            End With
        Else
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
            txtWarrant.Enabled = False
            txtWRFrom.Enabled = False
            btnWRAllocate.Enabled = False
            txtWRExerPrice.Enabled = False
            txtERAdjust.Enabled = False
            btnWRRecal.Enabled = False
            btnWRDisplay.Enabled = False
        End If
        ' Finishes in update mode: loading and the data group are disabled, while the right group
        ' and the detail tabs are enabled.
        intChange = 1
        btnLoad.Enabled = False
        gboRight.Enabled = True
        gboData.Enabled = False
        tbcDetail.Enabled = True
        ' Save is enabled only when the DeleteAccess entry of strSecurities is True.
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then btnSave.Enabled = True Else btnSave.Enabled = False
        ' Shows the first detail tab and the Detail page of tbcRight.
        tbcDetail.SelectTab(0)
        tbcRight.SelectTab("Detail")
    End Sub

    ''' <summary>
    ''' Runs each time dgvRight finishes a binding pass, including rebinding after its source
    ''' changes, and passes the grid with the value 8 to clsRevisedDataGridView.
    ''' </summary>
    Private Sub dgvRight_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvRight.DataBindingComplete
        Call clsRevisedDataGridView.revisedMainDGVDataBinding(dgvRight, 8)
    End Sub

End Class
