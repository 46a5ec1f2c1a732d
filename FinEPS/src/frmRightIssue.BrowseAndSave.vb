' Lets the user browse, delete, create and edit right-issue records through the tab control
' tbcRight, which has a "Browse" tab and a "Detail" tab. Load and refreshDG fill the subcategory
' combo and the browse grid, and every list query, delete, insert and update passes the same type
' code 8. New, or selecting tab index 1, calls clearObject and sets the shared gintMode to insert.
' Next checks the market price for the issue date, locks the header and unlocks the detail tabs.
' Save asks for confirmation, validates, and then inserts or updates according to gintMode; on
' success it returns to Browse and reloads the grid.
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

    Private Sub frmRightIssue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String

        ' Only subcategories of main category 1 are offered; the combo shows Name and holds ID as
        ' its value.
        strSQL = "Select ID,Name from SubCategory WHERE MainCategoryID = 1"
        clsLibrary.cboMain(Me.cboSubCategory, strSQL, "Name", "ID")
        Call refreshDG()
    End Sub

    ''' <summary>
    ''' The Delete button turns on only when the user has delete access and the grid holds at least
    ''' one row.
    ''' </summary>
    Private Sub refreshDG()
        Dim strStatement As String
        Dim objTable As DataTable
        strStatement = clsRevise.revisedMainDGVSelectStatement(8)

        objTable = clsLibrary.dtblMain(strStatement)
        Me.dgvRight.DataSource = objTable

        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If Me.dgvRight.Rows.Count > 0 Then
                Me.btnDelete.Enabled = True
            Else
                Me.btnDelete.Enabled = False
            End If
        Else
            Me.btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' DefaultButton2 makes No the default, so pressing Enter does not delete. Reloading
        ' afterwards resets the Delete button for the rows that remain.
        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
            Call clsReviseBtnFunction.deleteRecord(Me.dgvRight, "right issue", 8)
            Call refreshDG()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call clearObject()
        ' The mode is set after clearObject so that Save takes the insert branch.
        gintMode = EPSLibrary.FormMode.md_Insert
        Me.tbcRight.SelectTab("Detail")
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Nothing unlocks unless the market price check passes for the chosen issue date.
        If Not CheckFullMrkPrice(Me.dpIssueDate.Text, False, "") Then
            Exit Sub
        End If

        Me.tbcDetail.Enabled = True
        ' Disabling gboData fixes the header fields, including the issue date, once detail entry
        ' has begun.
        Me.gboData.Enabled = False
        Call clearObjectSub()

        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            Me.btnSave.Enabled = True
        Else
            Me.btnSave.Enabled = False
        End If

        Me.gboRight.Enabled = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.tbcRight.SelectTab("Browse")
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnCommit As Boolean

        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' Only the insert branch repeats the market price check before validating.
                If Not CheckFullMrkPrice(Me.dpIssueDate.Text, False, "") Then
                    Exit Sub
                End If

                If Not btnSaveValidation() Then
                    Exit Sub
                End If

                ' If the detail grid is empty, nothing is saved and the form stays on the Detail
                ' tab. It also stays there when the save returns False.
                If Me.dgvRightIssue.Rows.Count > 0 Then
                    blnCommit = clsReviseBtnFunction.saveRecord(Me.dpIssueDate.Text, 8, Me.cboSubCategory.SelectedValue, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.dgvRightIssue, PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable, Me.txtCumRight.Text, Me.txtIssuePrice.Text)

                    If blnCommit Then
                        Me.tbcRight.SelectTab("Browse")
                        Call refreshDG()
                    End If
                End If
            End If
        Else
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                If Not btnSaveValidation() Then
                    Exit Sub
                End If

                If Me.dgvRightIssue.Rows.Count > 0 Then
                    ' Update identifies the record by the first cell of the current browse row,
                    ' passed where insert passes the subcategory value.
                    blnCommit = clsReviseBtnFunction.updateRecord(Me.dpIssueDate.Text, 8, Me.dgvRight.CurrentRow.Cells.Item(0).Value, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.dgvRightIssue, PreferenceDataTable, PreferenceTempDataTable, LoanStockDataTable, LoanStockTempDataTable, OptionDataTable, OptionTempRatioDataTable, OPtionEXDataTable, WarrantDataTable, warrantTempRatioDataTable, WarrantEXDataTable, Me.txtCumRight.Text, Me.txtIssuePrice.Text)

                    If blnCommit Then
                        Me.tbcRight.SelectTab("Browse")
                        Call refreshDG()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure shows its message and returns False. The
    ''' issue price must be strictly below the cum-right value: an issue price of 2.50 against 3.00
    ''' passes, while 3.00 against 3.00 fails. The shared revised validation runs last, only after
    ''' every field check has passed.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        '---***DCS -067 - Add Validation if user save Ord. Cum. Right by zero value
        If Me.txtCumRight.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCumRight, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf Me.txtCumRight.Text = "0.0" Or Me.txtCumRight.Text = "0.00" Or Me.txtCumRight.Text = "0.000" Or Me.txtCumRight.Text = "0.0000" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCumRightZero, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf Me.txtIssuePrice.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSharePrice, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CType(Me.txtIssuePrice.Text, Decimal) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSPriceZero, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CType(Me.txtIssuePrice.Text, Decimal) >= CType(Me.txtCumRight.Text, Decimal) Then
            MsgBox(clsErrorMsg.strClsErrorMsgCumLessIssue, vbExclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf Not clsReviseBtnFunction.btnRevisedSaveValidation(Me.dpIssueDate.Text, gintMode, Me.dgvRightIssue, Me.txtRatioFrom.Text, Me.txtRatioTo.Text, Me.btnLoad, Me.btnPrefReCal, Me.btnLSRecal, Me.btnOPRecal, Me.btnWRRecal, Me.cboPrefSub, Me.cboLSSub, Me.cboSub, Me.cboWRSub) Then
            Return False
        End If

        Return True
    End Function

    Private Sub tbcRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcRight.Click
        ' Selecting tab index 1 always starts a fresh insert and discards any detail entered
        ' earlier.
        If Me.tbcRight.SelectedIndex = 1 Then
            Call clearObject()
            gintMode = EPSLibrary.FormMode.md_Insert
        End If
    End Sub

    ''' <summary>
    ''' Puts the detail area back to its starting state. The header is editable, while the detail
    ''' tabs and gboRight stay locked until Next. Fields and grid columns are cleared, the counters
    ''' and intChange are set to zero, Load is enabled, and recalculation and Save are disabled.
    ''' </summary>
    Private Sub clearObject()
        Me.dpIssueDate.Text = Now.Date
        Me.gboData.Enabled = True
        Me.tbcDetail.Enabled = False
        Me.gboRight.Enabled = False

        Me.txtCumRight.Text = ""
        Me.txtIssuePrice.Text = ""

        Me.tbcDetail.SelectTab(0)
        intChange = 0
        Me.txtRatioFrom.Text = ""
        Me.txtRatioTo.Text = ""
        Me.dgvRightIssue.Columns.Clear()
        Me.lblNoExisting.Text = 0
        Me.lblRight.Text = 0

        Me.btnLoad.Enabled = True
        Me.btnOrdReCal.Enabled = False
        Me.btnSave.Enabled = False
    End Sub
End Class
