' Builds two P&L expense tables for the period held in the clsPrepareReport given to the
' constructor: preference share dividends into dtblPnLdividend, and loan stock interest and bond
' costs into dtblPnLinterest. The constructor must run before main, because every step reads
' lRptParam. main fetches ordinary-share issue dates once and hands the same table to each
' calculation. Each calculation fills its own clsBuildDataTable, keeps that builder's theDataTable
' in a public field, then calls DisposeDataTable.
Partial Public Class clsPnlCalculateExpensesWithRI
    Dim lRptParam As clsPrepareReport
    Dim objDataTable As clsBuildDataTable
    Dim lRptPnL As clsPnL
    Public dtblPnLdividend, dtblPnLinterest As DataTable

    Public Sub New(ByRef objPrepareReport As clsPrepareReport, ByRef objPnl As clsPnL)
        lRptParam = objPrepareReport
        lRptPnL = objPnl
    End Sub

    Public Sub main()
        Dim dtblRevisedTable As DataTable = retrieveRIData()
        calculateDivExpenses(dtblRevisedTable)
        ' calculateDivExpenses has already disposed the builder it left in objDataTable, so a new
        ' one must be built before the loan stock rows are added.
        objDataTable = New clsBuildDataTable()
        objDataTable.BuildDataTable()
        ' Both calls write into one builder, so the interest table holds the LoanStockInt rows
        ' first and then the LoanStockBond rows.
        calculateLoanStockExpenses("LoanStockInt", dtblRevisedTable, objDataTable)
        calculateLoanStockExpenses("LoanStockBond", dtblRevisedTable, objDataTable)
        dtblPnLinterest = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

    Private Function retrieveRIData() As DataTable
        Dim sSQL As String = ""

        ' The report date is placed between # delimiters as a date literal. Sorting by IssueDate
        ' and then ID keeps rows with the same date in a fixed order.
        sSQL = "SELECT IssueDate FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate <= #"
        sSQL = sSQL & formatDate(lRptParam.CurrentYearReportDate) & "# ORDER BY IssueDate, ID"

        retrieveRIData = dtblMain(sSQL)
    End Function

    Private Sub calculateDivExpenses(ByVal dtblRevisedTable As DataTable)
        Dim sWhere As String = ""
        Dim i, iCurrentSubCID, iCurrentYearID As Integer
        Dim dCurDayTotal, dCurAccruePeriodTotal As Decimal

        'some init
        objDataTable = New clsBuildDataTable()
        objDataTable.BuildDataTable()

        Dim dtblPrefShare As DataTable = loadExpenses("PrefShareDiv")
        Dim dtblConvertOrRedeem As DataTable = LoadExpensesWhenConvOrRedeem("PrefShareDiv")
        Dim rowsFound() As DataRow

        If dtblPrefShare.Rows.Count > 0 Then
            ' If every SubCatId sums to zero or less, no "Less :" header and no rows are added,
            ' and the dividend table stays as the builder created it.
            If (dtblPrefShare.Compute("Sum(SubCatId)", "") > 0) Then
                objDataTable.AddDtReportRow("Less :", "", "", "", "", "", "", "", "", "", "", "", "") ' add in the "Less" row
                For i = 0 To dtblPrefShare.Rows.Count - 1
                    dCurDayTotal = 0 : dCurAccruePeriodTotal = 0

                    ' Only a row that starts a new SubCatId or YearId group triggers a
                    ' calculation. The sub-routine returns the group keys as strings, and these
                    ' are stored so that later rows of the same group are skipped. iCurrentSubCID
                    ' = 0 marks the first pass.
                    If iCurrentSubCID = 0 Or dtblPrefShare.Rows(i).Item("SubCatId") <> iCurrentSubCID Or dtblPrefShare.Rows(i).Item("YearId") <> iCurrentYearID Then

                        If lRptParam.YearsInReport = 1 Then
                            ' For a one-year report, a single call covers everything from the
                            ' corresponding year's start to the current year's end, with mode 1.
                            Dim arrResults() As String = calculateDivExpensesSub(i, dtblPrefShare, dtblRevisedTable, dtblConvertOrRedeem, objDataTable, formatDate(lRptParam.CorrespondYearStartDate), formatDate(lRptParam.CurrentYearEndDate), 1)
                            iCurrentSubCID = CInt(arrResults(0))
                            iCurrentYearID = CInt(arrResults(1))
                        Else
                            If iCurrentSubCID = 0 Or dtblPrefShare.Rows(i).Item("SubCatId") <> iCurrentSubCID Then
                                iCurrentSubCID = dtblPrefShare.Rows(i).Item("SubCatId")

                                ' define where condition
                                sWhere = transFilterWithSubIDString(iCurrentSubCID, CInt(lRptParam.CurrentYearId), CInt(lRptParam.CurrentYearToDateID))
                                ' The filter checks whether this sub-category has rows for the
                                ' current year or its year-to-date ID. If so, the current-year
                                ' range is used with mode 1. If not, the corresponding-year range
                                ' is used with mode 2.
                                rowsFound = dtblPrefShare.Select(sWhere)

                                If rowsFound.Length > 0 Then
                                    Dim arrResults() As String = calculateDivExpensesSub(i, dtblPrefShare, dtblRevisedTable, dtblConvertOrRedeem, objDataTable, formatDate(lRptParam.CurrentYearStartDate), formatDate(lRptParam.CurrentYearEndDate), 1)
                                    iCurrentSubCID = CInt(arrResults(0))
                                    iCurrentYearID = CInt(arrResults(1))
                                Else
                                    Dim arrResults() As String = calculateDivExpensesSub(i, dtblPrefShare, dtblRevisedTable, dtblConvertOrRedeem, objDataTable, formatDate(lRptParam.CorrespondYearStartDate), formatDate(lRptParam.CorrespondYearEndDate), 2)
                                    iCurrentSubCID = CInt(arrResults(0))
                                    iCurrentYearID = CInt(arrResults(1))
                                End If
                            ElseIf dtblPrefShare.Rows(i).Item("SubCatId") = iCurrentSubCID And dtblPrefShare.Rows(i).Item("YearId") <> iCurrentYearID Then
                                ' this condition is meant for year 4 within a 3-year span where sub-cat-id remains the same
                                Dim arrResults() As String = calculateDivExpensesSub(i, dtblPrefShare, dtblRevisedTable, dtblConvertOrRedeem, objDataTable, formatDate(lRptParam.CorrespondYearStartDate), formatDate(lRptParam.CorrespondYearEndDate), 2)
                                iCurrentSubCID = CInt(arrResults(0))
                                iCurrentYearID = CInt(arrResults(1))
                            End If
                        End If
                    End If

                Next

            End If

        End If
        dtblPnLdividend = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

End Class
