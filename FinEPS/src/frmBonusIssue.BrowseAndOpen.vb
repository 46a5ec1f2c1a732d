#Region "frmBonusIssue"
'***********************************************************************
' Module Name   :   frmBonusIssue
'***********************************************************************
#Region "Feature Declaration"
#End Region
Partial Public Class frmBonusIssue
    Inherits System.Windows.Forms.Form

#Region "Local Costant and Variable Declarations"
#End Region

#Region "Loading and Closing"
    ''' <summary>
    ''' The sub-category combo is filled from SubCategory rows whose MainCategoryID is 1, passing
    ''' Name and ID as the column names. RefreshDG then binds the main grid, so the combo already
    ''' holds its items before any grid row can be opened.
    ''' </summary>
    Private Sub frmBonusIssue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clsLibrary.cboMain(Me.cboSubCategory, "Select ID,Name from SubCategory WHERE MainCategoryID = 1", "Name", "ID")
        RefreshDG()
    End Sub

    ''' <summary>
    ''' Rebinds dgBonus to a fresh DataTable from the bonus-issue select statement. Delete is
    ''' enabled only when the user holds delete access and the grid has at least one row, so an
    ''' empty grid or a user without delete rights both leave it disabled.
    ''' </summary>
    Private Sub RefreshDG()
        Dim strSQL As String = clsRevise.revisedMainDGVSelectStatement(CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID)
        Dim dtblDG As DataTable = clsLibrary.dtblMain(strSQL)
        Me.dgBonus.DataSource = dtblDG
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If Me.dgBonus.Rows.Count > 0 Then
                Me.cmdDelete.Enabled = True
            Else
                Me.cmdDelete.Enabled = False
            End If
        Else
            Me.cmdDelete.Enabled = False
        End If
    End Sub
#End Region

#Region "Next"
    ''' <summary>
    ''' Entry into the detail tabs is gated on CheckFullMrkPrice for the chosen issue date. If it
    ''' returns False nothing changes and the header group stays editable; otherwise the header is
    ''' locked and the detail tabs are opened.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If EPSLibrary.CheckFullMrkPrice(Me.dpIssueDate.Text, False, "") = False Then
            Exit Sub
        Else
            Me.tbcDetail.Enabled = True
            gboData.Enabled = False
            ' Save follows save access on this path, whereas opening an existing row from the grid
            ' checks update access instead.
            If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
                Me.btnSave.Enabled = True
            Else
                Me.btnSave.Enabled = False
            End If
            ' clearObjectSub runs only after the tab, group and Save states have been set.
            clearObjectSub()
        End If
    End Sub
#End Region

#Region "GridView"
    ''' <summary>
    ''' Double-clicking a row of dgBonus reloads that bonus issue for editing. It fills the header
    ''' fields from the row and loads the ordinary-share detail, then rebuilds the preference, loan
    ''' stock, option and warrant sections in that order, each from tables keyed by the row's cell
    ''' 0.
    ''' </summary>
    Private Sub dgBonus_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgBonus.CellDoubleClick
        Dim dtbl As DataTable
        Dim strSQL As String


        Dim strDate As String
        Dim strArrRatio() As String
        ' i is the loop counter shared by all four searches. j, k, l and m keep the matched row of
        ' each section's temp table and stay 0 when no name matches, so the first row is then
        ' read.
        Dim i As Int16
        Dim j As Int16
        Dim k As Int16
        Dim l As Int16
        Dim m As Int16

        ' RowIndex -1 is the column header row, so double-clicking a header does nothing.
        If e.RowIndex = -1 Then
            Exit Sub
        Else
            ' The mode is set to update before ClearData runs and the fields are refilled from the
            ' selected row.
            gintMode = EPSLibrary.FormMode.md_Update
            ClearData()
            With dgBonus.CurrentRow
                Me.cboSubCategory.Text = .Cells(1).Value
                Me.dpIssueDate.Text = .Cells(2).Value
                ' strDate, formatted from cell 2, keys the ordinary, preference, loan stock,
                ' option and warrant queries together with cell 0; the temp ratio tables use cell
                ' 0 alone.
                strDate = clsLibrary.formatDate(.Cells(2).Value)
                ' Cell 3 holds the ratio as text, trimmed and split on the colon; for example
                ' "1:2" gives From "1" and To "2".
                strArrRatio = Split(Trim(.Cells(3).Value), ":")
                Me.txtRatioFrom.Text = strArrRatio(0)
                Me.txtRatioTo.Text = strArrRatio(1)
            End With

            strSQL = clsRevise.reviseDCOrdSelectStatement("Bonus", Me.dgBonus.CurrentRow.Cells(0).Value, strDate)
            dtbl = clsLibrary.dtblMain(strSQL)
            ' The detail grid is bound to the ordinary rows, and columns 0 through 6 are set
            ' read-only here.
            With dgvBonus
                .DataSource = dtbl
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True
                .Columns(6).ReadOnly = True
            End With
            ' Both totals are taken after binding: the grid is read with column index 6 into
            ' lblExisting and column index 7 into lblNoBonus.
            Call clsLibrary.CalculateExisting(dgvBonus, lblExisting, 6)
            Call clsLibrary.calculateBonus(dgvBonus, lblNoBonus, 7)
            clsLibrary.NotAllowDGvSort(Me.dgvBonus)
            ' intChange is 1 while a saved issue is open and is reset to 0 in clearObject; Load
            ' stays disabled until then.
            intChange = 1
            Me.btnLoad.Enabled = False
            'refresh cdc table 
            PreferenceDataTable = clsRevise.revisedDCPreferenceTable(PreferenceDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)

            ' Each section follows the same steps: clear its grid's columns, refresh its table for
            ' this issue, and fill its combo only when that table has rows. The combo's item count
            ' then decides whether the section's controls are enabled.
            Me.dgvPref.Columns.Clear()
            If PreferenceDataTable.Rows.Count > 0 Then
                PreferenceTempDataTable = clsRevise.revisedDCPrefTempTable(Me.dgBonus.CurrentRow.Cells(0).Value)
                clsLibrary.CDCNonOPtionLoadDropDown(Me.cboPrefSub, PreferenceTempDataTable, "SubID", "SubName", "pref")
            End If

            ' Each bln flag is set False while an index or text is assigned in code and True right
            ' after, bracketing every programmatic change to that control.
            If Me.cboPrefSub.Items.Count > 0 Then
                blnCboPrefSub = False
                Me.cboPrefSub.SelectedIndex = 0
                blnCboPrefSub = True
                With PreferenceTempDataTable
                    ' The temp table row is found by matching the combo text against SubName. The
                    ' matched row's Rfrom and Rto fill the ratio boxes.
                    For i = 0 To .Rows.Count - 1
                        If Me.cboPrefSub.Text = .Rows(i).Item("SubName") Then
                            j = i
                            Exit For
                        End If
                    Next
                    blnPrefRatioFrom = False
                    Me.txtPrefFrom.Text = .Rows(j).Item("Rfrom")
                    blnPrefRatioFrom = True
                    blnPrefRatioTo = False
                    Me.txtPrefTo.Text = .Rows(j).Item("Rto")
                    blnPrefRatioTo = True

                    Me.txtPrefFrom.Enabled = True
                    Me.txtPrefTo.Enabled = True
                    ' A reopened section comes up with Display enabled and its convert and
                    ' recalculate buttons disabled.
                    Me.btnConv.Enabled = False
                    Me.btnPrefDisplay.Enabled = True
                    Me.btnPrefReCal.Enabled = False
                End With
            Else
                ' With no preference rows, the ratio boxes are emptied under the same flag
                ' bracketing, and the ratio boxes and preference buttons are disabled.
                blnPrefRatioFrom = False
                Me.txtPrefFrom.Text = ""
                blnPrefRatioFrom = True
                blnPrefRatioTo = False
                Me.txtPrefTo.Text = ""
                blnPrefRatioTo = True
                Me.txtPrefFrom.Enabled = False
                Me.txtPrefTo.Enabled = False
                Me.btnConv.Enabled = False
                Me.btnPrefReCal.Enabled = False
                Me.btnPrefDisplay.Enabled = False
                ''added on 10/10/2015
                Me.btnPrefDisplay.Enabled = False
                ''end added on 10/10/2015

            End If
            'Loan Stock
            LoanStockDataTable = clsRevise.revisedDCLoanStockTable(LoanStockDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)
            Me.dgvLS.Columns.Clear()
            ' Loan stock repeats the preference pattern, using blnLsSub, blnLSFrom and blnLsTo as
            ' flags and k as the row index.
            If LoanStockDataTable.Rows.Count > 0 Then
                LoanStockTempDataTable = clsRevise.revisedDCLSTempTable(Me.dgBonus.CurrentRow.Cells(0).Value)
                clsLibrary.CDCNonOPtionLoadDropDown(Me.cboLSSub, LoanStockTempDataTable, "SubID", "SubName", "loanStock")
            End If
            If Me.cboLSSub.Items.Count > 0 Then
                blnLsSub = False
                Me.cboLSSub.SelectedIndex = 0
                blnLsSub = True
                With LoanStockTempDataTable
                    For i = 0 To .Rows.Count - 1
                        If Me.cboLSSub.Text = .Rows(i).Item("SubName") Then
                            k = i
                            Exit For
                        End If
                    Next
                    Me.txtLSFrom.Enabled = True
                    Me.txtLSTo.Enabled = True
                    Me.btnLSLoad.Enabled = False
                    blnLSFrom = False
                    Me.txtLSFrom.Text = .Rows(k).Item("Rfrom")
                    blnLSFrom = True
                    blnLsTo = False
                    Me.txtLSTo.Text = .Rows(k).Item("Rto")
                    blnLsTo = True
                    Me.btnLSDisplay.Enabled = True
                    Me.btnLSRecal.Enabled = False
                End With
            Else
                blnLSFrom = False
                Me.txtLSFrom.Text = ""
                blnLSFrom = True
                blnLsTo = False
                Me.txtLSTo.Text = ""
                blnLsTo = True
                Me.txtLSFrom.Enabled = False
                Me.txtLSTo.Enabled = False
                Me.btnLSLoad.Enabled = False
                Me.btnLSRecal.Enabled = False
                Me.btnLSDisplay.Enabled = False
            End If

            'for Option
            'cdc table 
            OptionDataTable = clsRevise.revisedDCOptionTable(OptionDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)
            Me.dgvOPBonus.Columns.Clear()
            ' The option combo is filled by CDCOptionLoadDropDown, which also receives IssueDate,
            ' so its entries carry a date.
            If OptionDataTable.Rows.Count > 0 Then
                OptionTempRatioDataTable = clsRevise.revisedDCOptionTempTable(Me.dgBonus.CurrentRow.Cells(0).Value)
                clsLibrary.CDCOptionLoadDropDown(Me.cboSub, OptionTempRatioDataTable, "SubID", "SubName", "IssueDate", "option")
            End If

            'cdc table 
            OPtionEXDataTable = clsRevise.revisedDCOptionExercisePriceTable(OPtionEXDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)
            ' OPtionEXDataTable is refreshed for this issue even when the option table had no
            ' rows, and the exercise-price grid columns are cleared either way.
            Me.dgvOPPrice.Columns.Clear()

            If Me.cboSub.Items.Count > 0 Then
                blnCboSub = False
                Me.cboSub.SelectedIndex = 0
                blnCboSub = True
                With OptionTempRatioDataTable
                    For i = 0 To .Rows.Count - 1
                        ' Option entries are matched on SubName joined to the issue date with an
                        ' underscore, the date formatted with strDateFormat, so a match needs both
                        ' parts to agree.
                        If Me.cboSub.Text = .Rows(i).Item("SubName") & "_" & Format(CDate(.Rows(i).Item("IssueDate")), EPSLibrary.strDateFormat) Then
                            l = i
                            Exit For
                        End If
                    Next

                    blnOpFrom = False
                    ' Besides the ratio, the matched option row supplies RatioExcercise and
                    ' RatioMP for the adjusted exercise price and market price boxes.
                    Me.txtOptionFrom.Text = .Rows(l).Item("Rfrom")
                    blnOpFrom = True
                    blnOpTo = False
                    Me.txtOptionTo.Text = .Rows(l).Item("Rto")
                    blnOpTo = True
                    blnOpExerPrice = False
                    'change on 18-08-2015
                    Me.txtOPAdjExer.Text = .Rows(l).Item("RatioExcercise")
                    blnOpExerPrice = True
                    blnOpMrkPrice = False
                    'change on 18-08-2015
                    Me.txtOPAdjMP.Text = .Rows(l).Item("RatioMP")
                    blnOpMrkPrice = True

                    Me.txtOptionFrom.Enabled = True
                    Me.txtOptionTo.Enabled = True
                    'change on 18-08-2015
                    Me.btnOptBonus.Enabled = False
                    'change on 18-08-2015
                    Me.txtOPAdjExer.Enabled = True
                    'change on 18-08-2015
                    Me.txtOPAdjMP.Enabled = True
                    Me.btnOPDisplay.Enabled = True
                    Me.btnOPRecal.Enabled = False
                End With
            Else

                ' Without option rows, the option ratio boxes, price boxes and buttons are
                ' disabled and cleared, with the flags bracketing each text change.
                Me.txtOptionFrom.Enabled = False
                Me.txtOptionTo.Enabled = False
                'change on 18-08-2015
                Me.btnOptBonus.Enabled = False
                Me.txtOPAdjExer.Enabled = False
                'change on 18-08-2015
                Me.txtOPAdjMP.Enabled = False

                blnOpFrom = False
                Me.txtOptionFrom.Text = ""
                blnOpFrom = True
                blnOpTo = False
                Me.txtOptionTo.Text = ""
                blnOpTo = True
                blnOpExerPrice = False
                'change on 18-08-2015
                Me.txtOPAdjExer.Text = ""
                'change on 18-08-2015
                blnOpExerPrice = True
                blnOpMrkPrice = False
                'change on 18-08-2015
                Me.txtOPAdjMP.Text = ""
                'change on 18-08-2015
                blnOpMrkPrice = True

                Me.btnOPRecal.Enabled = False
                Me.btnOPDisplay.Enabled = False
            End If

            'Warrant
            WarrantDataTable = clsRevise.revisedDCWarrantTable(WarrantDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)
            ' Warrant follows the option pattern but uses the non-option dropdown loader matched
            ' on SubName only. Rto goes into txtWarrant, RatioExcercise into txtWRExerPrice and
            ' RatioMP into txtERAdjust.
            Me.dgvWRBonus.Columns.Clear()
            If WarrantDataTable.Rows.Count > 0 Then
                warrantTempRatioDataTable = clsRevise.revisedDCWarrantTempTable(Me.dgBonus.CurrentRow.Cells(0).Value)
                clsLibrary.CDCNonOPtionLoadDropDown(Me.cboWRSub, warrantTempRatioDataTable, "SubID", "SubName", "warrant")
            End If
            'Exercise Price
            WarrantEXDataTable = clsRevise.revisedDCWarrantExercisePriceTable(WarrantEXDataTable, strDate, Me.dgBonus.CurrentRow.Cells(0).Value)
            Me.dgvWrExcerPrice.Columns.Clear()
            If Me.cboWRSub.Items.Count > 0 Then
                blnCboWrSub = False
                Me.cboWRSub.SelectedIndex = 0
                blnCboWrSub = True
                With warrantTempRatioDataTable
                    For i = 0 To .Rows.Count - 1
                        If Me.cboWRSub.Text = .Rows(i).Item("SubName") Then
                            m = i
                            Exit For
                        End If
                    Next


                    blnWrFrom = False
                    Me.txtWRFrom.Text = .Rows(m).Item("Rfrom")
                    blnWrFrom = True
                    blnWrTo = False
                    Me.txtWarrant.Text = .Rows(m).Item("Rto")
                    blnWrTo = True
                    blnWrExerPrice = False
                    'change on 18-08-2015
                    Me.txtWRExerPrice.Text = .Rows(m).Item("RatioExcercise")
                    'change on 18-08-2015
                    blnWrExerPrice = True
                    blnWrMrkPrice = False
                    Me.txtERAdjust.Text = .Rows(m).Item("RatioMP")
                    blnWrMrkPrice = True

                    Me.txtWarrant.Enabled = True
                    Me.txtWRFrom.Enabled = True
                    Me.btnWRAllocate.Enabled = False
                    Me.txtWRExerPrice.Enabled = True
                    Me.txtERAdjust.Enabled = True
                    Me.btnWRRecal.Enabled = False
                    Me.btnWRDisplay.Enabled = True
                End With
            Else
                ' With no warrant rows, all four warrant text boxes are emptied and disabled along
                ' with the warrant buttons.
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
                Me.txtWarrant.Enabled = False
                Me.txtWRFrom.Enabled = False
                Me.btnWRAllocate.Enabled = False
                Me.txtWRExerPrice.Enabled = False
                Me.txtERAdjust.Enabled = False
                Me.btnWRRecal.Enabled = False
                Me.btnWRDisplay.Enabled = False
            End If

            ' Save on a reopened issue depends on update access, unlike Next, which checks save
            ' access.
            If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
                Me.btnSave.Enabled = True
            Else
                Me.btnSave.Enabled = False
            End If
            ' Finally the header group is locked, the detail tabs are enabled with the first tab
            ' shown, and the outer tab switches to tcpDetail.
            Me.gboData.Enabled = False
            Me.tbcDetail.Enabled = True
            Me.tbcDetail.SelectTab(0)
            tabBonusIssue.SelectTab("tcpDetail")
        End If
    End Sub
#End Region

#Region "Clear Individual Attributes"
    ''' <summary>
    ''' Resets the form for a new entry: the issue date goes to today, the header becomes editable,
    ''' the detail tabs and Save are disabled, intChange is set to 0 and Load is enabled again. This
    ''' undoes the state a double-click leaves behind.
    ''' </summary>
    Private Sub clearObject()
        Me.dpIssueDate.Text = Now.Date
        Me.tbcDetail.SelectTab("Ordinary")
        Me.gboData.Enabled = True
        Me.tbcDetail.Enabled = False
        Me.btnSave.Enabled = False
        intChange = 0
        Me.tbcDetail.SelectTab(0)
        Me.btnLoad.Enabled = True
        Me.btnOrdReCal.Enabled = False

        Me.txtRatioFrom.Text = ""
        Me.txtRatioTo.Text = ""
        ' The ordinary ratio boxes, grid columns and both total labels are emptied; the other
        ' sections' controls are not touched here.
        Me.dgvBonus.Columns.Clear()
        Me.lblExisting.Text = 0
        Me.lblNoBonus.Text = 0
    End Sub

#End Region

End Class
#End Region
