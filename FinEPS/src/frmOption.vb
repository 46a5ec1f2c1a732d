Imports LorviRix

''' <summary>
''' Issue of Option: the options issued (Options, TypeOfShareID 15) in the browse grid with their
''' exercises, and the detail page where an issue is entered with its exercise periods, one row
''' each with its exercise price and ratio. clsIssueOptionWarrant does the checks and the writes.
''' frmWarrant is this screen for warrants (TypeOfShareID 16).
''' </summary>
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The five codes below hold the option values; the Protected constructor overwrites all five
    ''' when strShareType is "warrant", before Load runs.
    ''' </summary>
    Dim strType As String = "option"    'as clsIssueOptionWarrant names the two kinds
    Dim intTypeID As Short = 15         'Options.TypeOfShareID
    Dim intMainID As Short = 4          'MainCategory of the subcategories, ImpactOfRevise.MainID
    Dim intConvType As Short = 13       'OptionTrans.TypeOfShareID of an exercise
    Dim intLapseType As Short = 20      'OptionRedemption.TypeOfShareID of a lapse
    Dim intMode As Integer = EPSLibrary.FormMode.Add '0 for add mode 1 for update mode
    Dim intID As Integer = 0            'the issue being edited
    Dim strGridExpiry As String = ""    'its expiry date as saved
    Dim dblIssued, dblBalance As Double 'its number issued and balance as saved
    ' Each period row registers eight controls in htbl under their names (dtpFrom1 ... btnRemove1),
    ' which is how clsIssueOptionWarrant finds them and counts the rows.
    Dim intStartIndex As Integer = 1
    ''' <summary>
    ''' Vertical offset of the newest row from row 1: AddRow adds intGapY each time, so row 3 sits
    ''' 60 pixels below row 1; the remove handler takes the value back from clsIssueOptionWarrant
    ''' and ClearObjects sets it to 0.
    ''' </summary>
    Dim intInitStartLocationY As Integer = 0
    Dim intGapY As Integer = 30
    ''' <summary>
    ''' Entries come back as Object, so calls such as htbl("dtpTo1").Value are late-bound and need
    ''' Option Strict off.
    ''' </summary>
    Dim htbl As New Hashtable
    ''' <summary>
    ''' IDs of saved price rows (stackExPrice) and ratio rows (stackRatio) whose periods were
    ''' removed; only optionWarrantUpdateRecord receives them, and ClearObjects empties both.
    ''' </summary>
    Dim stackExPrice As New Stack
    Dim stackRatio As New Stack
    ''' <summary>
    ''' Access flags indexed by EPSLibrary.FormAccess; Delete is enabled by the delete flag, Save by
    ''' the save flag in add mode and by the update flag in edit mode.
    ''' </summary>
    Dim strSecurities() As String
    Dim clsCommon As New clsIssueOptionWarrant

    ''' <summary>
    ''' Delegates to the Protected constructor with "option", so the field defaults above stay
    ''' unchanged.
    ''' </summary>
    Public Sub New()
        Me.New("option")
    End Sub

    ''' <summary>
    ''' strShareType "warrant" gives the warrant screen: its codes, its right and its captions.
    ''' </summary>
    Protected Sub New(ByVal strShareType As String)
        InitializeComponent()
        ' Any other string, "option" included, keeps the option codes and the "IssueOp" rights.
        If strShareType = "warrant" Then
            strType = "warrant" : intTypeID = 16 : intMainID = 5 : intConvType = 14 : intLapseType = 21
            strSecurities = EPSLibrary.LoginAction("IssueWr")
            ' Replace is case sensitive, so only captions holding "Option" with a capital O
            ' change; a caption "Issue of Option" becomes "Issue of Warrant".
            For Each ctl As Control In New Control() {Me, tcbDetail, txtMain, lblIssued, lblNoIssue, lblRatio, lblNoPS}
                ctl.Text = ctl.Text.Replace("Option", "Warrant")
            Next
        Else
            strSecurities = EPSLibrary.LoginAction("IssueOp")
        End If
        ' The name comes from the runtime type, so a subclass gets its own class name rather than
        ' frmOption.
        Me.Name = Me.GetType.Name
    End Sub

    ''' <summary>
    ''' Subcategory fills cboSub before ClearObjects blanks its text, and RefreshDataGrid binds both
    ''' grids last.
    ''' </summary>
    Private Sub frmOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Subcategory()
        ClearObjects()
        RefreshDataGrid()
    End Sub

    Public Sub Subcategory()
        cboSub.DisplayMember = "Name"
        cboSub.ValueMember = "ID"
        ' Only subcategories with NewCategory = 1 under this kind's main category are offered; the
        ' edit path narrows the list to one item, so every return to add mode calls Subcategory
        ' again.
        cboSub.DataSource = clsLibrary.dtblMain("SELECT ID, Name FROM SubCategory WHERE NewCategory = 1 AND MainCategoryID = ?", intMainID)
    End Sub

    Private Sub RefreshDataGrid()
        ' The exercise grid follows the first issue row by default; with no issues, ID 0 is passed
        ' and Delete stays disabled since nothing can be deleted.
        Dim dtbl As DataTable = EPSLibrary.optionWarrantRefreshDG("Issuance", intTypeID)
        dgvOption.DataSource = dtbl
        If dtbl.Rows.Count > 0 Then
            btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True)
            refreshDatagridConvert(dtbl.Rows(0)("ID"))
        Else
            btnDelete.Enabled = False
            refreshDatagridConvert(0)
        End If
    End Sub

    Private Sub refreshDatagridConvert(ByVal intOptionID As Integer)
        dgvConvert.DataSource = clsLibrary.optionWarrantConversionDataTable(intOptionID, intTypeID)
    End Sub

    Private Sub dgvOption_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOption.CellClick
        ' RowIndex -1 is the header row, which has no ID cell to read.
        If e.RowIndex = -1 Then Exit Sub
        refreshDatagridConvert(dgvOption.CurrentRow.Cells("ID").Value)
    End Sub

    Private Sub dgvOption_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOption.DataBindingComplete
        ' Column setup differs between kinds and is picked by type code 16, which only the warrant
        ' constructor sets.
        If intTypeID = 16 Then
            clsLibrary.WarrantDataGridDataBindingComplete(dgvOption)
        Else
            clsLibrary.OptionDataGridDataBindingComplete(dgvOption)
        End If
        dgvOption.Columns("IssueDate").DefaultCellStyle.Format = EPSLibrary.strDateFormat
        dgvOption.Columns("ExpiryDate").DefaultCellStyle.Format = EPSLibrary.strDateFormat
    End Sub

    Private Sub dgvConvert_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvConvert.DataBindingComplete
        ' StrConv with ProperCase passes "Option" or "Warrant" as the capitalised word.
        clsLibrary.OptionWarrantConvertDataGridBindingComplete(dgvConvert, StrConv(strType, VbStrConv.ProperCase))
        dgvConvert.Columns("TransDate").DefaultCellStyle.Format = EPSLibrary.strDateFormat
    End Sub

    Private Sub dgvOption_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOption.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub

        ' ClearObjects runs first so rows from an earlier edit are removed and row 1 is the only
        ' row; intID is set after it, since ClearObjects resets intID to 0.
        ClearObjects()
        btnAdd.Visible = False
        intMode = EPSLibrary.FormMode.Edit
        intID = dgvOption.CurrentRow.Cells("ID").Value

        ' The list holds the issue's own subcategory only.
        cboSub.DataSource = clsLibrary.dtblMain("SELECT ID, Name FROM SubCategory WHERE ID = ?", dgvOption.CurrentRow.Cells("SubCategoryID").Value)
        ' Only the first row of the detail query is read, so the selected ID is expected to have a
        ' detail row.
        With EPSLibrary.optionWarrantSelectDetail(intID).Rows(0)
            dtpDate.Value = .Item("IssueDate")
            dtpExpiry.Value = .Item("ExpiryDate")
            ' Kept as text in clsLibrary.formatDate form for the expiry check in
            ' dtpExpiry_Validated; it stays empty in add mode.
            strGridExpiry = clsLibrary.formatDate(.Item("ExpiryDate"))
            dblIssued = .Item("NoOfOption")
            dblBalance = .Item("OptionBalance")
            txtNoIssue.Text = dblIssued.ToString("N0")
        End With

        ' Prices and ratios were saved in pairs over the same periods, so row i of each is period i + 1.
        Dim dtblPrice As DataTable = EPSLibrary.GetBSRViewDataTable(strType & "price", intID)
        Dim dtblRatio As DataTable = EPSLibrary.GetBSRViewDataTable(strType & "ratio", intID)
        ' Row 1 already exists, so AddRow runs only from the second saved period; three saved
        ' periods give rows 1 to 3 and intStartIndex 3. The price table must hold at least as many
        ' rows as the ratio table.
        For i As Integer = 0 To dtblRatio.Rows.Count - 1
            If i > 0 Then AddRow()
            htbl("dtpFrom" & i + 1).Value = dtblRatio.Rows(i)("ConvStartDate")
            htbl("dtpTo" & i + 1).Value = dtblRatio.Rows(i)("ConvEndDate")
            ' Display precision matches the row controls' DecimalPoint settings: price 4, from 2,
            ' to 6 decimals.
            htbl("txtPrice" & i + 1).Text = CDbl(dtblPrice.Rows(i)("ConvertPrice")).ToString("N4")
            htbl("txtNoPS" & i + 1).Text = CDbl(dtblRatio.Rows(i)("ConvertFrom")).ToString("N2")
            htbl("txtNoOS" & i + 1).Text = CDbl(dtblRatio.Rows(i)("ConvertTo")).ToString("N6")
            ' The hidden boxes carry the saved price and ratio row IDs; rows added afterwards by
            ' AddRow start with these boxes empty.
            htbl("txtExPrice" & i + 1).Text = dtblPrice.Rows(i)("ID").ToString
            htbl("txtRatio" & i + 1).Text = dtblRatio.Rows(i)("ID").ToString
        Next

        ' What the last exercise or lapse rests on stays: the issue date and the periods that
        ' began before it. Only the last period can be removed.
        Dim dteConv As Date = CDate(EPSLibrary.checkMaxTransactionDate("Conversion", intID, intConvType))
        ' Both maximum dates come back as values that CDate converts; the later of the last
        ' exercise and last lapse becomes the cut-off.
        Dim dteLapse As Date = CDate(EPSLibrary.checkMaxTransactionDate("Lapse", intID, intLapseType))
        If dteLapse > dteConv Then dteConv = dteLapse
        ' Example: an issue date of 1 Jan 2024 with a last exercise on 15 Mar 2024 disables the
        ' issue date.
        dtpDate.Enabled = dtpDate.Value > dteConv
        Dim blnOpen As Boolean
        ' Example: periods from 1 Jan and 1 Jul 2024 with a last exercise on 1 Mar 2024 leave row
        ' 2's price, ratio and Remove open and row 1 fixed; row 1's Remove is never shown.
        For i As Integer = 1 To intStartIndex
            blnOpen = (i = intStartIndex AndAlso CDate(htbl("dtpFrom" & i).Value) > dteConv)
            htbl("dtpTo" & i).Enabled = (i = intStartIndex)
            htbl("txtPrice" & i).Enabled = blnOpen
            htbl("txtNoPS" & i).Enabled = blnOpen
            htbl("txtNoOS" & i).Enabled = blnOpen
            htbl("btnRemove" & i).Enabled = blnOpen
            htbl("btnRemove" & i).Visible = (i = intStartIndex AndAlso i > 1)
        Next

        ' An edit needs update access rather than the save access ClearObjects checked.
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        ' Nothing is left of an issue all exercised or lapsed.
        If dblBalance = 0 Then
            gbo_Data.Enabled = False
            gbo_Ratio.Enabled = False
            btnSave.Enabled = False
        End If
        tcbOption.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Adds period row intStartIndex + 1 below the last, its controls placed and sized as row 1's.
    ''' </summary>
    Private Sub AddRow()
        ' Row 1 is the template; index i of ctlRow1 lines up with index i of ctlRow, so both
        ' arrays must keep the same control order.
        Dim ctlRow1() As Control = {dtpFrom1, dtpTo1, txtPrice1, txtNoPS1, txtNoOS1, txtExPrice1, txtRatio1, btnRemove1}
        intStartIndex += 1
        intInitStartLocationY += intGapY
        ' A new row's start picker is disabled because it always starts the day after the previous
        ' row ends; both pickers copy row 1's custom format.
        Dim ctlRow() As Control = { _
            New TSi_DateTimePicker With {.Name = "dtpFrom" & intStartIndex, .Format = DateTimePickerFormat.Custom, .CustomFormat = dtpFrom1.CustomFormat, .Enabled = False}, _
            New TSi_DateTimePicker With {.Name = "dtpTo" & intStartIndex, .Format = DateTimePickerFormat.Custom, .CustomFormat = dtpTo1.CustomFormat}, _
            New TSi_TextBox With {.Name = "txtPrice" & intStartIndex, .DataType = "decimal", .DecimalPoint = 4, .MaxLength = 20, .FMergeMaxLength = 11}, _
            New TSi_TextBox With {.Name = "txtNoPS" & intStartIndex, .DataType = "decimal", .DecimalPoint = 2, .MaxLength = 20, .FMergeMaxLength = 11}, _
            New TSi_TextBox With {.Name = "txtNoOS" & intStartIndex, .DataType = "decimal", .DecimalPoint = 6, .MaxLength = 35, .FMergeMaxLength = 11}, _
            New TextBox With {.Name = "txtExPrice" & intStartIndex, .Visible = False}, _
            New TextBox With {.Name = "txtRatio" & intStartIndex, .Visible = False}, _
            New TSi_Button With {.Name = "btnRemove" & intStartIndex, .Text = "Remove"}}
        ' Every added Remove button shares btnRemove1_Click, which receives the pressed button as
        ' sender.
        AddHandler ctlRow(7).Click, AddressOf btnRemove1_Click
        pnRatio.AutoScroll = True
        For i As Integer = 0 To ctlRow.Length - 1
            ctlRow(i).Size = ctlRow1(i).Size
            ctlRow(i).Location = New System.Drawing.Point(ctlRow1(i).Left, ctlRow1(i).Top + intInitStartLocationY)
            pnRatio.Controls.Add(ctlRow(i))
            ' Removing first lets the Add succeed even if an entry under this name is still
            ' present, since Hashtable.Add throws on a duplicate key.
            htbl.Remove(ctlRow(i).Name)
            htbl.Add(ctlRow(i).Name, ctlRow(i))
        Next
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The current rows must pass the period checks before another row is offered; this call
        ' passes False, while btnSaveValidation passes True.
        If Not clsCommon.optionWarrantbtnValidation(htbl, dtpExpiry.Text, strType & "s", False) Then Exit Sub
        If MsgBox(clsYesNo.strClsYesNoNewRow, MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            ' The rows above the new one are fixed; the new one runs from the day after the
            ' last one to the expiry date.
            For i As Integer = 1 To intStartIndex
                htbl("btnRemove" & i).Visible = False
                htbl("dtpTo" & i).Enabled = False
                htbl("txtPrice" & i).Enabled = False
                htbl("txtNoPS" & i).Enabled = False
                htbl("txtNoOS" & i).Enabled = False
            Next
            AddRow()
            ' Example: a previous row ending 30 Jun 2025 gives the new row a start of 1 Jul 2025
            ' and an end at the expiry date.
            htbl("dtpFrom" & intStartIndex).Value = DateAdd("d", 1, htbl("dtpTo" & intStartIndex - 1).Value)
            htbl("dtpTo" & intStartIndex).Value = dtpExpiry.Value
        End If
    End Sub

    Private Sub btnRemove1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove1.Click
        If MsgBox(clsYesNo.strClsYesNoRemoveRow, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            ' strRemoved holds, in order, the new row count, the new vertical offset and the
            ' removed row's saved price and ratio IDs; the first two are converted from text on
            ' assignment.
            Dim strRemoved() As String = clsCommon.removeOptionWarrantRatioRowRecord(strType, sender, pnRatio, intStartIndex, htbl, dtpExpiry.Text, intMode, intInitStartLocationY, intID)
            intStartIndex = strRemoved(0)
            intInitStartLocationY = strRemoved(1)
            ' A saved period's price and ratio rows go when the changes are saved.
            If strRemoved(2) <> "" Then stackExPrice.Push(strRemoved(2))
            If strRemoved(3) <> "" Then stackRatio.Push(strRemoved(3))
        End If
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' The first period starts on the issue date.
        dtpFrom1.Value = dtpDate.Value
    End Sub

    Private Sub dtpExpiry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExpiry.Validated
        ' strGridExpiry is empty in add mode and the saved expiry text in edit mode, as set by
        ' ClearObjects and the double-click handler.
        clsCommon.optionWarrantdtpExpiryValidated(htbl, intMode, dtpDate.Value, dtpExpiry, intID, intConvType, intLapseType, strGridExpiry)
    End Sub

    Private Sub txtNoIssue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoIssue.Validated
        ' Once some were exercised or lapsed, the number issued stays.
        If intMode = EPSLibrary.FormMode.Edit AndAlso dblBalance <> dblIssued AndAlso Val(txtNoIssue.Text.Replace(",", "")) <> dblIssued Then
            ' Example: 1,000 issued with a balance of 600 and a new entry of 1,200 is refused and
            ' 1,000 is put back; commas are stripped before Val compares.
            MsgBox(clsErrorMsg.strClsErrorMsgEditNoSecurities("convert"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            txtNoIssue.Text = dblIssued.ToString("N0")
        End If
    End Sub

    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String = ""
        ' The market price check comes first and shows its own message; the later rules leave at
        ' most one message in strMsg, from the first rule that fails.
        If Not EPSLibrary.CheckFullMrkPrice(dtpDate.Text, False, "") Then Return False
        If EPSLibrary.blnDataLock AndAlso CDate(dtpDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
            strMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction(If(intMode = EPSLibrary.FormMode.Add, "save", "edit"), "issue date")
        ElseIf cboSub.Text = "" Then
            strMsg = clsErrorMsg.strClsErrMsgComSubCat
        ElseIf txtNoIssue.Text = "" Then
            strMsg = clsErrorMsg.strClsErrMsgComNoSecurities(strType & "s")
        ElseIf CDbl(txtNoIssue.Text) = 0 Then
            strMsg = clsErrorMsg.strClsErrMsgComSecuritiesZero(strType & "s")
        ElseIf CDate(dtpExpiry.Text) <= CDate(dtpDate.Text) Then
            strMsg = clsErrorMsg.strClsErrorMsgOrdExpiryMoreThanIssue
        End If
        If strMsg <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        ' The period rows are checked last, and only when every header rule passes.
        Return clsCommon.optionWarrantbtnValidation(htbl, dtpExpiry.Text, strType & "s", True)
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnSaved As Boolean
        ' The question differs by mode, and any answer but Yes leaves the form as it is.
        If MsgBox(If(intMode = EPSLibrary.FormMode.Add, clsYesNo.strClsYesNoShareIssue, clsYesNo.strClsYesNoChanges), MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        If Not btnSaveValidation() Then Exit Sub

        If intMode = EPSLibrary.FormMode.Add Then
            ' Only an update receives the stacks of removed saved rows; a new issue has none to
            ' delete.
            blnSaved = clsCommon.optionWarrantSaveRecord(dtpDate.Text, cboSub.SelectedValue, intTypeID, txtNoIssue.Text, dtpExpiry.Text, intStartIndex, htbl, intMainID)
        Else
            blnSaved = clsCommon.optionWarrantUpdateRecord(intID, intTypeID, dtpDate.Text, cboSub.SelectedValue, txtNoIssue.Text, dtpExpiry.Text, intStartIndex, htbl, stackExPrice, stackRatio)
        End If
        ' After a save the form returns to add mode and reloads the subcategory list that the edit
        ' path had narrowed to one item.
        If blnSaved Then
            tcbOption.SelectTab("tcbBrowse")
            intMode = EPSLibrary.FormMode.Add
            Subcategory()
            ClearObjects()
            RefreshDataGrid()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub

        Dim intDeleteID As Integer = dgvOption.CurrentRow.Cells("ID").Value
        ' The lock is judged on the issue date shown in the grid, not on a fresh read.
        If EPSLibrary.blnDataLock AndAlso CDate(dgvOption.CurrentRow.Cells("IssueDate").Value) < CDate(EPSLibrary.strDataLockYear) Then
            MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        ' An issue of which some were exercised or lapsed stays.
        With EPSLibrary.optionWarrantSelectDetail(intDeleteID).Rows(0)
            ' Any difference between balance and number issued means some were exercised or
            ' lapsed.
            If .Item("OptionBalance") <> .Item("NoOfOption") Then
                MsgBox(clsErrorMsg.strClsErrorMsgDelSecurities("convert"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
        End With
        ' Afterwards the subcategory list and both grids are reloaded.
        clsCommon.optionWarrantDeleteRecord(intDeleteID, strType, dgvOption.CurrentRow.Cells("SubCategoryID").Value)
        Subcategory()
        RefreshDataGrid()
    End Sub

    Private Sub ClearObjects()
        ' Takes away the rows added after row 1, so it runs before the index goes back to 1.
        clsCommon.optionWarrantClearObjectsSub(intStartIndex, pnRatio)
        intStartIndex = 1
        intInitStartLocationY = 0
        intID = 0
        strGridExpiry = ""
        ' htbl is rebuilt with row 1 alone, so the row lookups start again from one control set.
        htbl.Clear()
        For Each ctl As Control In New Control() {dtpFrom1, dtpTo1, txtPrice1, txtNoPS1, txtNoOS1, txtExPrice1, txtRatio1, btnRemove1}
            htbl.Add(ctl.Name, ctl)
            ctl.Enabled = True
        Next
        For Each txt As TextBox In New TextBox() {txtNoIssue, txtPrice1, txtNoPS1, txtNoOS1, txtExPrice1, txtRatio1}
            txt.Text = ""
        Next
        stackExPrice.Clear()
        stackRatio.Clear()
        cboSub.Text = ""
        ' Setting dtpDate fires dtpDate_ValueChanged, which already sets dtpFrom1; the next line
        ' sets it again to the same date.
        dtpDate.Value = Now.Date
        dtpFrom1.Value = Now.Date
        dtpTo1.Value = Now.Date
        dtpExpiry.Value = Now.Date
        ' Row 1's start follows the issue date through dtpDate_ValueChanged, so it is never typed
        ' in.
        dtpFrom1.Enabled = False
        btnRemove1.Visible = False
        dtpDate.Enabled = True
        gbo_Data.Enabled = True
        gbo_Ratio.Enabled = True
        btnAdd.Visible = True
        ' Save access is checked here, and the double-click path switches to update access.
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
    End Sub

    Private Sub tcbOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbOption.Click
        ' Opening the detail page starts a new issue.
        If tcbOption.SelectedIndex = 1 Then
            intMode = EPSLibrary.FormMode.Add
            Subcategory()
            ClearObjects()
        End If
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        intMode = EPSLibrary.FormMode.Add
        Subcategory()
        ClearObjects()
        tcbOption.SelectTab("tcbDetail")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel only switches page; the detail stays filled until the next ClearObjects.
        tcbOption.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Passes intMainID, 4 for options and 5 for warrants.
        clsLibrary.ShowSubMain(Me, intMainID)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class
