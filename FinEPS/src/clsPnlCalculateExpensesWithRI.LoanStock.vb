' Builds the loan stock section of the expenses report. Expense rows of the given type are loaded
' along with conversion or redemption expenses, and each distinct sub-category and year group is
' passed to calculateLoanStockExpensesSub together with the revised table and the report builder.
' Each call carries the start and end dates of one period and a position flag: 1 with current-year
' dates, or 2 with corresponding-year dates. The sub-category and year that the helper returns are
' kept as the last group handled, so later rows matching both are passed over.
Partial Public Class clsPnlCalculateExpensesWithRI

    ''' <summary>
    ''' Calculate Interest on Loan stock
    ''' </summary>
    Private Sub calculateLoanStockExpenses(ByVal strType As String, ByVal dtblRevisedTable As DataTable, ByVal objDataTable As clsBuildDataTable)
        Dim intSubCatID As Integer
        Dim intYearID As Integer
        Dim selectedRows() As DataRow
        Dim strCriteria As String = ""
        Dim dtblExpenses As DataTable

        ' loan stock expenses in mi_expenses could be due to conversion 
        ' also have to load RI_expenses to see if there is any conversion
        dtblExpenses = loadExpenses(strType)
        ' Loaded once and passed to every helper call, so each group can be checked against
        ' conversion or redemption expenses.
        Dim dtblExpensesConversion As DataTable = LoadExpensesWhenConvOrRedeem(strType)


        Dim intCount As Integer
        Dim strResultArray() As String

        Dim subCatExist As Boolean

        If dtblExpenses.Rows.Count > 0 Then


            ' The sum of SubCatId is the gate. If every SubCatId is 0, for example ids 0 and 0,
            ' the sum is 0 and no heading or rows are written; ids 0 and 7 give 7, so the section
            ' is built.
            subCatExist = dtblExpenses.Compute("Sum(SubCatId)", "") > 0

            If subCatExist Then


                If strType = "LoanStockInt" Then
                    ' Only the interest type gets this heading, and the twelve empty strings leave
                    ' the other report columns blank.
                    objDataTable.AddDtReportRow("Add: Assumed saving on interest on loan stock", "", "", "", "", "", "", "", "", "", "", "", "")
                End If

                For intCount = 0 To dtblExpenses.Rows.Count - 1

                    ' intSubCatID starts at 0, so the first row always enters. Later rows enter
                    ' only when their SubCatId or YearId differs from the pair last returned by
                    ' the helper.
                    If intSubCatID = 0 Or dtblExpenses.Rows(intCount).Item("SubCatId") <> intSubCatID _
                        Or dtblExpenses.Rows(intCount).Item("YearId") <> intYearID Then

                        If lRptParam.YearsInReport = 1 Then

                            strResultArray = calculateLoanStockExpensesSub(strType, intCount, dtblExpenses, dtblRevisedTable, dtblExpensesConversion, objDataTable, _
                                                                           clsLibrary.formatDate(lRptParam.CurrentYearStartDate), clsLibrary.formatDate(lRptParam.CurrentYearEndDate), 1)
                            ' The returned strings are converted implicitly to Integer and become
                            ' the last-handled group.
                            intSubCatID = strResultArray(0)
                            intYearID = strResultArray(1)

                        Else

                            If intSubCatID = 0 Or dtblExpenses.Rows(intCount).Item("SubCatId") <> intSubCatID Then

                                ' This is set before the filter is built, because
                                ' transFilterWithSubIDString needs the new sub-category.
                                intSubCatID = dtblExpenses.Rows(intCount).Item("SubCatId")

                                strCriteria = transFilterWithSubIDString(intSubCatID, lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                                selectedRows = dtblExpenses.Select(strCriteria)

                                ' A new sub-category with rows matching the filter built from the
                                ' current year and year-to-date IDs goes to position 1 with
                                ' current-year dates. Otherwise it goes to position 2 with
                                ' corresponding-year dates.
                                If selectedRows.Length > 0 Then
                                    strResultArray = calculateLoanStockExpensesSub(strType, intCount, dtblExpenses, dtblRevisedTable, dtblExpensesConversion, objDataTable, _
                                                                                   clsLibrary.formatDate(lRptParam.CurrentYearStartDate), clsLibrary.formatDate(lRptParam.CurrentYearEndDate), 1)
                                Else
                                    strResultArray = calculateLoanStockExpensesSub(strType, intCount, dtblExpenses, dtblRevisedTable, dtblExpensesConversion, objDataTable, _
                                                                                   clsLibrary.formatDate(lRptParam.CorrespondYearStartDate), clsLibrary.formatDate(lRptParam.CorrespondYearEndDate), 2)
                                End If

                                intSubCatID = strResultArray(0)
                                intYearID = strResultArray(1)

                            Else ' sub ID the same but not POS=1

                                ' Take rows (5, current), (5, current), (5, prior) in a two-year
                                ' report. The first row opens sub-category 5 at position 1. If the
                                ' helper returns 5 and the current YearId, the second row is
                                ' skipped, and the third row, with the same sub-category but a new
                                ' year, goes to position 2.
                                If dtblExpenses.Rows(intCount).Item("SubCatId") = intSubCatID And dtblExpenses.Rows(intCount).Item("YearId") <> intYearID Then

                                    strResultArray = calculateLoanStockExpensesSub(strType, intCount, dtblExpenses, dtblRevisedTable, dtblExpensesConversion, objDataTable, _
                                                                                   clsLibrary.formatDate(lRptParam.CorrespondYearStartDate), clsLibrary.formatDate(lRptParam.CorrespondYearEndDate), 2)

                                    intSubCatID = strResultArray(0)
                                    intYearID = strResultArray(1)

                                End If

                            End If

                        End If

                    End If

                Next

            End If

        End If

    End Sub
End Class
