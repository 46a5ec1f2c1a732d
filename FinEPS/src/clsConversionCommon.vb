' Supports the share-conversion screens by fetching one preference-share record and by validating
' and laying out the payment grids that sit under a selected main-grid row. Each validating
' routine follows the same path. It reads the cell's formatted text and strips trailing asterisks
' when the cell is not being edited. It then rejects text that is non-numeric, contains a decimal
' point, is longer than 20 characters, or has more than 13 digits once converted. Next it works
' out the allowance still open for the month, which is the monthly total from sumDivPaymentMonthly
' minus the amount already paid from sumDivPayDetails, and rejects any entry above it. Every
' rejection shows a message box and sets e.Cancel, so the grid keeps the user in the cell.
Imports TSI.Utils
Imports TSI.UI

Module clsConversionCommon

    ''' <summary>
    ''' Prefence Share Detail For Convertion
    ''' </summary>
    ''' <param name="intID">ID</param>
    ''' <returns>Table</returns>
    ''' <remarks></remarks>
    Public Function prefShareTransSelectDetail(ByVal intID As Integer) As DataTable
        ' Returns the single PrefShare row whose ID matches, with balance and converted/redeemed
        ' amounts; the integer parameter is concatenated as plain digits into the WHERE clause.
        Dim strSQLQueryDT As String
        strSQLQueryDT = "SELECT ID, IssueDate, NoOfShares, IssuePrice, ExpiryDate, PrefShareBalance, AmtConverted, AmtRedemption FROM PrefShare WHERE ID = " & intID
        ' Assigning to the function name sets the return value to the table produced by
        ' clsLibrary.dtblMain.
        prefShareTransSelectDetail = clsLibrary.dtblMain(strSQLQueryDT)
    End Function

    ''' <summary>
    ''' Validates a PayDiv cell on the preference-share dividend grid. The caller must pass the
    ''' detail grid holding MonthID, the main grid with its selected row holding ID, and, in update
    ''' mode, the table whose row order matches the detail grid's rows. If intMode is neither insert
    ''' nor update, lngTotalDiv keeps its default of 0, so any positive entry is rejected and only 0
    ''' passes.
    ''' </summary>
    Public Sub prefShareExpensesDataGridCellValidating(ByVal objDataGrid As DataGridView, ByVal objMainDataGrid As DataGridView, ByVal objDataTable As DataTable, ByVal intMode As Short, ByVal strType As String, ByVal e As DataGridViewCellValidatingEventArgs)

        'Mode
        '0 - ADD
        '1 - EDIT

        Dim lngTotalDiv As Long
        Dim lngTotalDivMonthly As Long
        Dim lngTotalDivPaid As Long

        ' Validation only happens for an existing row; otherwise the event returns without
        ' cancelling.
        If Not objDataGrid.Rows(e.RowIndex) Is Nothing Then
            ' Only the PayDiv column is checked; edits to any other column are accepted unchanged.
            If objDataGrid.Columns(e.ColumnIndex).Name = "PayDiv" Then
                Try
                    Dim lngTaxPaidDTGridView As Long
                    Dim strTaxPaidDTGridView As String
                    Dim strTaxPaidDTGridViewNoLastStar As String
                    Dim strErrorMessage As String
                    Dim strErrorMessage1 As String
                    Dim strErrorMessage2 As String
                    Dim strErrorMessage3 As String

                    strTaxPaidDTGridView = CStr(e.FormattedValue)

                    ' Outside edit mode the formatted value can carry trailing "*" marks, e.g.
                    ' "1,500*" becomes "1,500". In edit mode nothing is trimmed, so typed
                    ' asterisks make the IsNumeric check fail.
                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        strTaxPaidDTGridView = strTaxPaidDTGridView.TrimEnd("*")
                    End If

                    ' IsNumeric accepts thousands separators, so the N0-formatted display text
                    ' such as "1,500" passes here.
                    If Not IsNumeric(strTaxPaidDTGridView) Then
                        strErrorMessage = clsErrorMsg.strClsErrorMsgDataGrid("int")
                        MsgBox(strErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' Any "." is refused, so only whole amounts are allowed; this also means the
                    ' later narrowing to Long does not need to round away a fraction.
                    If strTaxPaidDTGridView.IndexOf(".") > -1 Then
                        strErrorMessage1 = clsErrorMsg.strClsErrorMsgDataGrid("notdec")
                        MsgBox(strErrorMessage1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' This limit counts the raw text, separators included, before conversion.
                    If strTaxPaidDTGridView.Length > 20 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' The Double is narrowed to Long, and CStr then gives bare digits. For
                    ' example, "12,345,678,901,234" (18 characters) passes the check above,
                    ' becomes "12345678901234" (14 digits), and is rejected by the 13-digit limit.
                    lngTaxPaidDTGridView = CDbl(strTaxPaidDTGridView)
                    strTaxPaidDTGridViewNoLastStar = CStr(lngTaxPaidDTGridView)
                    If strTaxPaidDTGridViewNoLastStar.Length > 13 Then
                        strErrorMessage3 = clsErrorMsg.strClsErrorMsgDGMaxLength(13)
                        MsgBox(strErrorMessage3, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' Get Total Dividend Monthly
                    lngTotalDivMonthly = sumDivPaymentMonthly("Div", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), CInt(objMainDataGrid.CurrentRow.Cells("ID").Value))

                    ' Get Total Amount Dividend Paid
                    lngTotalDivPaid = sumDivPayDetails("Div", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), objMainDataGrid.CurrentRow.Cells("ID").Value)

                    ' On insert, the allowance is the month's total minus everything already paid.
                    ' For example, a total of 1,000,000 with 600,000 paid allows up to 400,000.
                    If intMode = EPSLibrary.FormMode.md_Insert Then
                        lngTotalDiv = lngTotalDivMonthly - lngTotalDivPaid
                    ElseIf intMode = EPSLibrary.FormMode.md_Update Then
                        ' On update, the row's stored PayDiv is already part of the paid sum, so
                        ' it is removed to avoid counting the row against itself. For example, if
                        ' 600,000 paid includes this row's 200,000, paid becomes 400,000 and the
                        ' allowance becomes 600,000. The grid's row index is used directly as the
                        ' table's row index.
                        Dim icount As Short
                        icount = objDataGrid.CurrentRow.Index
                        lngTotalDivPaid = lngTotalDivPaid - CDec(objDataTable.Rows(icount)("PayDiv"))
                        lngTotalDiv = lngTotalDivMonthly - lngTotalDivPaid
                    End If

                    ' Equal to the allowance is accepted; only a strictly larger amount is
                    ' refused, and the message shows the allowance formatted with thousands
                    ' separators.
                    If CDbl(strTaxPaidDTGridView) > lngTotalDiv Then
                        strErrorMessage2 = clsErrorMsg.strClsErrorMsgCRCellDiv(strType, CStr(CDbl(lngTotalDiv).ToString("N0")))
                        MsgBox(strErrorMessage2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                Catch ex As Exception
                    ' Any failure, such as a missing column, a null stored value or no current
                    ' row, shows the full exception text and also cancels the edit.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out the preference-share dividend grid after binding. MonthID, PayDivID and QuaterID
    ''' are hidden but must still be present, because the validator reads MonthID from the current
    ''' row. The date columns are made read-only, so only PayDiv is meant for input.
    ''' </summary>
    Public Sub prefShareExpensesDataGridDataBindingComplete(ByVal objDataGrid As DataGridView)
        With objDataGrid
            .Columns("MonthID").Visible = False
            .Columns("PayDivID").Visible = False
            .Columns("QuaterID").Visible = False

            .Columns("fromDate").HeaderText = "Date of Start"
            .Columns("fromDate").ReadOnly = True
            .Columns("fromDate").Width = 110
            .Columns("fromDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("toDate").HeaderText = "Date of End"
            .Columns("toDate").ReadOnly = True
            .Columns("toDate").Width = 110
            .Columns("toDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PayDiv").HeaderText = "Dividend Payment"
            ' The N0 format shows whole numbers with thousands separators, which is the text the
            ' validator receives as FormattedValue.
            .Columns("PayDiv").DefaultCellStyle.Format = "N0"
            .Columns("PayDiv").Width = 115
            .Columns("PayDiv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub


    ''' <summary>
    ''' Validates the loan-stock grid, which has two editable amounts. PayDiv is checked against the
    ''' "Int" totals and reported with the interest message. PayDivDiscount is checked against the
    ''' "Bond" totals and reported with the bond message. Both branches apply the same format checks
    ''' and the same insert/update allowance rules as the dividend version.
    ''' </summary>
    Public Sub loanStockExpensesDataGridCellValidating(ByVal objDataGrid As DataGridView, ByVal objMainDataGrid As DataGridView, ByVal objDataTable As DataTable, ByVal intMode As Short, ByVal strType As String, ByVal e As DataGridViewCellValidatingEventArgs)

        'Mode
        '0 - ADD
        '1 - EDIT

        Dim lngTotalDiv As Long
        Dim lngTotalDivMonthly As Long
        Dim lngTotalDivPaid As Long

        ' The bond totals are kept separate from the interest totals, because each column is
        ' measured against its own category's monthly total and paid sum.
        Dim lngTotalBond As Long
        Dim lngTotalBondMonthly As Long
        Dim lngTotalBondPaid As Long

        If Not objDataGrid.Rows(e.RowIndex) Is Nothing Then
            If objDataGrid.Columns(e.ColumnIndex).Name = "PayDiv" Then
                Try
                    Dim lngTaxPaidDTGridView As Long
                    Dim strTaxPaidDTGridView As String
                    Dim strTaxPaidDTGridViewNoLastStar As String
                    Dim strErrorMessage As String
                    Dim strErrorMessage1 As String
                    Dim strErrorMessage2 As String
                    Dim strErrorMessage3 As String

                    strTaxPaidDTGridView = CStr(e.FormattedValue)

                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        strTaxPaidDTGridView = strTaxPaidDTGridView.TrimEnd("*")
                    End If

                    If Not IsNumeric(strTaxPaidDTGridView) Then
                        strErrorMessage = clsErrorMsg.strClsErrorMsgDataGrid("int")
                        MsgBox(strErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    If strTaxPaidDTGridView.IndexOf(".") > -1 Then
                        strErrorMessage1 = clsErrorMsg.strClsErrorMsgDataGrid("notdec")
                        MsgBox(strErrorMessage1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    If strTaxPaidDTGridView.Length > 20 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    lngTaxPaidDTGridView = CDbl(strTaxPaidDTGridView)
                    strTaxPaidDTGridViewNoLastStar = CStr(lngTaxPaidDTGridView)
                    If strTaxPaidDTGridViewNoLastStar.Length > 13 Then
                        strErrorMessage3 = clsErrorMsg.strClsErrorMsgDGMaxLength(13)
                        MsgBox(strErrorMessage3, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' Get Total Dividend Monthly
                    lngTotalDivMonthly = sumDivPaymentMonthly("Int", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), CInt(objMainDataGrid.CurrentRow.Cells("ID").Value))

                    ' Get Total Amount Dividend Paid
                    lngTotalDivPaid = sumDivPayDetails("Int", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), objMainDataGrid.CurrentRow.Cells("ID").Value)

                    ' This works like the dividend case but with "Int" figures: on insert the
                    ' allowance is the monthly total minus the amount paid.
                    If intMode = EPSLibrary.FormMode.md_Insert Then
                        lngTotalDiv = lngTotalDivMonthly - lngTotalDivPaid
                    ElseIf intMode = EPSLibrary.FormMode.md_Update Then
                        Dim icount As Short
                        icount = objDataGrid.CurrentRow.Index
                        ' On update, this row's stored interest amount is taken out of the paid
                        ' sum, so re-saving the same value stays within the allowance.
                        lngTotalDivPaid = lngTotalDivPaid - CDec(objDataTable.Rows(icount)("PayDiv"))
                        lngTotalDiv = lngTotalDivMonthly - lngTotalDivPaid
                    End If

                    ' The text is converted again for the comparison, so the amount entered is
                    ' compared and not the Long copy.
                    If CDbl(strTaxPaidDTGridView) > lngTotalDiv Then
                        strErrorMessage2 = clsErrorMsg.strClsErrorMsgCRCellInt(strType, CStr(CDbl(lngTotalDiv).ToString("N0")))
                        MsgBox(strErrorMessage2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    e.Cancel = True
                End Try
            ElseIf objDataGrid.Columns(e.ColumnIndex).Name = "PayDivDiscount" Then
                ' The PayDivDiscount branch repeats the full set of format checks independently,
                ' because each column's cell raises its own validating event.
                Try
                    Dim lngTaxPaidDTGridView As Long
                    Dim strTaxPaidDTGridView As String
                    Dim strTaxPaidDTGridViewNoLastStar As String
                    Dim strErrorMessage As String
                    Dim strErrorMessage1 As String
                    Dim strErrorMessage2 As String
                    Dim strErrorMessage3 As String

                    strTaxPaidDTGridView = CStr(e.FormattedValue)

                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        strTaxPaidDTGridView = strTaxPaidDTGridView.TrimEnd("*")
                    End If

                    If Not IsNumeric(strTaxPaidDTGridView) Then
                        strErrorMessage = clsErrorMsg.strClsErrorMsgDataGrid("int")
                        MsgBox(strErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    If strTaxPaidDTGridView.IndexOf(".") > -1 Then
                        strErrorMessage1 = clsErrorMsg.strClsErrorMsgDataGrid("notdec")
                        MsgBox(strErrorMessage1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    If strTaxPaidDTGridView.Length > 20 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    lngTaxPaidDTGridView = CDbl(strTaxPaidDTGridView)
                    strTaxPaidDTGridViewNoLastStar = CStr(lngTaxPaidDTGridView)
                    If strTaxPaidDTGridViewNoLastStar.Length > 13 Then
                        strErrorMessage3 = clsErrorMsg.strClsErrorMsgDGMaxLength(13)
                        MsgBox(strErrorMessage3, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                    ' Get Total Bond Monthly
                    lngTotalBondMonthly = sumDivPaymentMonthly("Bond", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), CInt(objMainDataGrid.CurrentRow.Cells("ID").Value))

                    ' Get Total Amount Bond Paid
                    lngTotalBondPaid = sumDivPayDetails("Bond", CInt(objDataGrid.CurrentRow.Cells("MonthID").Value), objMainDataGrid.CurrentRow.Cells("ID").Value)

                    ' The bond allowance is the monthly bond total minus the bond amounts already
                    ' paid; with any other intMode it stays 0.
                    If intMode = EPSLibrary.FormMode.md_Insert Then
                        lngTotalBond = lngTotalBondMonthly - lngTotalBondPaid
                    ElseIf intMode = EPSLibrary.FormMode.md_Update Then
                        Dim icount As Short
                        icount = objDataGrid.CurrentRow.Index
                        ' Only the PayDivDiscount value of the edited row is removed from the bond
                        ' paid sum; its PayDiv value plays no part here.
                        lngTotalBondPaid = lngTotalBondPaid - CDec(objDataTable.Rows(icount)("PayDivDiscount"))
                        lngTotalBond = lngTotalBondMonthly - lngTotalBondPaid
                    End If

                    ' An amount above the remaining bond allowance is refused, and the message
                    ' reports that allowance in N0 format.
                    If CDbl(strTaxPaidDTGridView) > lngTotalBond Then
                        strErrorMessage2 = clsErrorMsg.strClsErrorMsgCRCellBond(strType, CStr(CDbl(lngTotalBond).ToString("N0")))
                        MsgBox(strErrorMessage2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        e.Cancel = True
                        Return
                    End If

                Catch ex As Exception
                    ' As in the other branch, any exception is shown in full and the edit is
                    ' cancelled.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lays out the loan-stock grid after binding, with the same hidden key columns as the dividend
    ''' grid. Here the date columns keep their default widths, and there are two editable amount
    ''' columns.
    ''' </summary>
    Public Sub loanStockExpensesDataGridDataBindingComplete(ByVal objDataGrid As DataGridView)
        With objDataGrid
            .Columns("MonthID").Visible = False
            .Columns("PayDivID").Visible = False
            .Columns("QuaterID").Visible = False

            .Columns("fromDate").HeaderText = "Date of Start"
            .Columns("fromDate").ReadOnly = True
            .Columns("fromDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("toDate").HeaderText = "Date of End"
            .Columns("toDate").ReadOnly = True
            .Columns("toDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PayDiv").HeaderText = "Interest Payment"
            .Columns("PayDiv").Width = 110
            .Columns("PayDiv").DefaultCellStyle.Format = "N0"
            .Columns("PayDiv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' PayDivDiscount is formatted like PayDiv, so both columns give the validator
            ' comma-grouped whole numbers.
            .Columns("PayDivDiscount").HeaderText = "Bond Discount"
            .Columns("PayDivDiscount").Width = 110
            .Columns("PayDivDiscount").DefaultCellStyle.Format = "N0"
            .Columns("PayDivDiscount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With
    End Sub

End Module
