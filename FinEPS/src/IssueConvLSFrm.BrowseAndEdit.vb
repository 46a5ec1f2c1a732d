' Backs the loan stock issuance screen: it validates the detail form before a save, rebinds the
' issuance grid, and loads a chosen grid row into the detail controls. A single click on a grid
' row shows that loan stock's conversion ratios and redemptions. A double click switches the form
' to update mode and fills the fields. It then locks or unlocks the issue date and the per-round
' controls, using the latest conversion, redemption, interest and bond dates. The methods share
' intMode, intSclick, intStartIndex and htbl, which maps names such as "txtNoPS" plus a round
' number to round controls.
Partial Public Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, so the user sees only one
    ''' message per attempt; True means every check passed.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String
        'check full market price
        If Not EPSLibrary.CheckFullMrkPrice(dtpDate.Text, False, "") Then Return False

        If EPSLibrary.blnDataLock Then
            ' While the data lock is on, an issue date before the lock year is rejected; the
            ' message says "save" in insert mode and "edit" in any other mode.
            If CDate(dtpDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
                strMsg = ""
                If intMode = EPSLibrary.FormMode.md_Insert Then
                    'save
                    strMsg = ClsErrorMsg.strClsErrorMsgDataLockTransaction("save", "issue date")
                Else
                    'edit
                    strMsg = ClsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "issue date")
                End If
                MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        ' Fields are checked top to bottom: face value present and non-zero, subcategory,
        ' interest, redemption choice (index 0 counts as no choice), then expiry strictly after
        ' issue, so equal dates fail.
        If txtFacevalue.Text = "" Then
            MsgBox(ClsErrorMsg.strClsErrorMsgFaceValue, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CDec(txtFacevalue.Text) = 0 Then
            MsgBox(ClsErrorMsg.strClsErrorMsgFaceValueZero, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf cboSub.Text = "" Then
            MsgBox(ClsErrorMsg.strClsErrMsgComSubCat, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf txtInterest.Text = "" Then
            MsgBox(ClsErrorMsg.strClsErrorMsgIntRate, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf cboRed.SelectedIndex = 0 Then
            MsgBox(ClsErrorMsg.strClsErrorMsgLSRedemp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CDate(dtpExpiry.Text) <= CDate(dtpDate.Text) Then
            MsgBox(ClsErrorMsg.strClsErrorMsgOrdRedempMoreThanDI, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf clsCommon.prefLSbtnValidation(htbl, dtpExpiry.Text, "loan stock", True) = False Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebinds the issuance grid and selects its first row's ID in intSclick, or 0 when the grid is
    ''' empty, so Delete is enabled only when there is a row and delete access is granted.
    ''' </summary>
    Private Sub RefreshDataGrid()
        Dim dgvTable As DataTable = clsLibrary.loanStockDataTable("Issuance")

        dgvLoanStock.DataSource = dgvTable
        If dgvTable.Rows.Count > 0 Then
            intSclick = dgvTable.Rows(0).Item("ID")
            If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            intSclick = 0
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the lower grids for one loan stock: its conversion ratios, and its redemption dates
    ''' and counts, read by an ID-filtered query.
    ''' </summary>
    Private Sub refreshDatagridratio(ByVal intID As Integer)
        Dim dgvTable As DataTable = clsLibrary.loanStockConversionDataTable(intID)
        dgvLoanStockLS.DataSource = dgvTable

        Dim strSql As String
        Dim dgvDAta As DataTable

        strSql = "SELECT TransDate ,NoOfLoanStock " & _
                 "FROM LoanStockRedemption " & _
                 "WHERE LoanStockID=" & intID

        dgvDAta = clsLibrary.dtblMain(strSql)
        dgvLSRed.DataSource = dgvDAta 'display data gridview
    End Sub

    Private Sub dgvLoanStock_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoanStock.CellClick
        ' A RowIndex of -1 means the header was clicked, so there is no row to load.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        refreshDatagridratio(dgvLoanStock.CurrentRow.Cells("ID").Value)
    End Sub

    Private Sub dgvLoanStock_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoanStock.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        ' The form is cleared and Add hidden before update mode is set, so no values from an
        ' earlier record remain in the fields.
        ClearObjects()
        btnAdd.Visible = False
        intMode = EPSLibrary.FormMode.md_Update

        Dim strSql As String
        ' Joins the loan stock to its subcategory, limited to main category 3, so that the
        ' subcategory name and ID come back with the record.
        strSql = "SELECT IssueDate, FaceValue, ExpiryDate, Redeemable, " & _
                 "Remarks, Interest, Name, SubCategory.ID " & _
                 "FROM SubCategory INNER JOIN LoanStock " & _
                 "ON SubCategory.ID = LoanStock.SubCategoryID " & _
                 "WHERE SubCategory.MainCategoryID=3 " & _
                 "AND LoanStock.ID = " & CInt(dgvLoanStock.CurrentRow.Cells("ID").Value)

        Dim dtblData As DataTable = clsLibrary.dtblMain(strSql)

        With dtblData
            If .Rows.Count > 0 Then
                cboSub.ValueMember = "ID"
                ' The combo is bound to this one-row result, so it offers only the record's own
                ' subcategory.
                cboSub.DataSource = dtblData

                With .Rows(0)
                    cboSub.Text = .Item("Name")

                    ' The redemption choice is shown but locked below, so it cannot be changed
                    ' when editing.
                    If .Item("Redeemable") = True Then
                        cboRed.SelectedItem = "Yes"
                    ElseIf .Item("Redeemable") = False Then
                        cboRed.SelectedItem = "No"
                    End If

                    dtpDate.Value = .Item("IssueDate")
                    txtFacevalue.Text = CType(.Item("FaceValue"), Double).ToString("N2")
                    dtpExpiry.Value = .Item("ExpiryDate")
                    txtRemarks.Text = .Item("Remarks").ToString
                    txtInterest.Text = .Item("Interest")
                    ReadInterest = .Item("Interest")
                    cboRed.Enabled = False
                    ' SelectLSRatio runs before the round-locking code below, which reads
                    ' intStartIndex and the htbl controls.
                    SelectLSRatio()
                End With
            End If
        End With

        ' Save follows update access here but may be turned off again below when the balance is
        ' zero.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
        Dim StrmaxTransDateConversion As String
        Dim StrmaxTransDateRedeem As String
        Dim strMaxValue As String = ""
        Dim strDivDate As String = ""
        Dim StrmaxInterest As String
        Dim StrmaxBond As String
        Dim strDivValue As String = ""
        ' With a real expiry date both conversion and redemption dates count; with "N/A" only
        ' conversion dates do.
        If dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value <> "N/A" Then
            StrmaxTransDateConversion = clsCommon.checkPSLSMaxTransactionDate("ls", "Conversion", dgvLoanStock.CurrentRow.Cells("ID").Value)
            StrmaxTransDateRedeem = clsCommon.checkPSLSMaxTransactionDate("ls", "Redeem", dgvLoanStock.CurrentRow.Cells("ID").Value)

            ' Takes the latest of three pairs. Example: conversion 1 Mar, redeem 1 May, interest 1
            ' Apr, bond 1 Dec of the prior year gives strMaxValue 1 May, strDivDate 1 Apr,
            ' strDivValue 1 May.
            If CDate(StrmaxTransDateConversion) > CDate(StrmaxTransDateRedeem) Then
                strMaxValue = StrmaxTransDateConversion
            Else
                strMaxValue = StrmaxTransDateRedeem
            End If

            With dgvLoanStock
                StrmaxInterest = EPSLibrary.getLatestDivDate("Interest", .CurrentRow.Cells("ID").Value)
                StrmaxBond = EPSLibrary.getLatestDivDate("Bond", .CurrentRow.Cells("ID").Value)
            End With

            If CDate(StrmaxInterest) > CDate(StrmaxBond) Then
                strDivDate = StrmaxInterest
            Else
                strDivDate = StrmaxBond
            End If

            If CDate(strMaxValue) > CDate(strDivDate) Then
                strDivValue = strMaxValue
            Else
                strDivValue = strDivDate
            End If

            ' The issue date stays editable only if it is later than every recorded transaction
            ' and dividend date; the string is converted to a date for the comparison.
            If dtpDate.Value > strDivValue Then
                dtpDate.Enabled = True
            Else
                dtpDate.Enabled = False
            End If

            'disable all rounds before the start index
            Dim intIndex As Short
            ' Rounds before the start round are locked: To date and both counts are disabled,
            ' while their Remove buttons are left as they were.
            For intIndex = 1 To intStartIndex - 1 'intIndex = round
                htbl("dtpTo" & intIndex).enabled = False
                htbl("txtNoPS" & intIndex).enabled = False

                htbl("txtNoOS" & intIndex).enabled = False
            Next

            ' The start round's To date is always editable, but its counts and Remove button
            ' unlock only when its From date is after the latest conversion or redemption;
            ' dividend dates are not used here.
            If CDate(htbl("dtpFrom" & intStartIndex).value) > CDate(strMaxValue) Then
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = True
                htbl("txtNoOS" & intStartIndex).enabled = True
                htbl("btnRemove" & intStartIndex).enabled = True
            Else
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = False
                htbl("txtNoOS" & intStartIndex).enabled = False
                htbl("btnRemove" & intStartIndex).enabled = False

            End If
            ' A loan stock with nothing left outstanding becomes read-only: both group boxes and
            ' Save are disabled, whatever the access rights.
            If dgvLoanStock.CurrentRow.Cells("LoanStockBalance").Value = 0 Then
                gbo_data.Enabled = False
                gboRatio.Enabled = False
                btnSave.Enabled = False
            End If
        Else
            ' No redemption lookup is made on this branch, so only the latest conversion date sets
            ' the round and issue-date limits.
            StrmaxTransDateConversion = clsCommon.checkPSLSMaxTransactionDate("ls", "Conversion", dgvLoanStock.CurrentRow.Cells("ID").Value)
            strMaxValue = ""
            strDivDate = ""

            With dgvLoanStock
                StrmaxInterest = EPSLibrary.getLatestDivDate("Interest", .CurrentRow.Cells("ID").Value)
                StrmaxBond = EPSLibrary.getLatestDivDate("Bond", .CurrentRow.Cells("ID").Value)
            End With

            If CDate(StrmaxInterest) > CDate(StrmaxBond) Then
                strDivDate = StrmaxInterest
            Else
                strDivDate = StrmaxBond
            End If

            If CDate(StrmaxTransDateConversion) > CDate(strDivDate) Then
                strDivValue = StrmaxTransDateConversion
            Else
                strDivValue = strDivDate
            End If

            If dtpDate.Value > strDivValue Then
                dtpDate.Enabled = True
            Else
                dtpDate.Enabled = False
            End If

            'disable all rounds before the start index
            Dim intIndex As Short
            For intIndex = 1 To intStartIndex - 1 'intIndex = round
                htbl("dtpTo" & intIndex).enabled = False
                htbl("txtNoPS" & intIndex).enabled = False
                htbl("txtNoOS" & intIndex).enabled = False
            Next

            ' The start-round rule is the same as above, measured against the conversion date
            ' alone.
            If CDate(htbl("dtpFrom" & intStartIndex).value) > CDate(StrmaxTransDateConversion) Then
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = True
                htbl("txtNoOS" & intStartIndex).enabled = True
                htbl("btnRemove" & intStartIndex).enabled = True
            Else
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = False
                htbl("txtNoOS" & intStartIndex).enabled = False
                htbl("btnRemove" & intStartIndex).enabled = False
            End If
            If dgvLoanStock.CurrentRow.Cells("LoanStockBalance").Value = 0 Then
                gbo_data.Enabled = False
                gboRatio.Enabled = False
                btnSave.Enabled = False
            End If
        End If

        ' Shows the detail tab so the loaded record is visible for editing.
        tcbLS.SelectTab("tcbDetail")
    End Sub

End Class
