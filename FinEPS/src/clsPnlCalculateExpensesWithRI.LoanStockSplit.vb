' Splits one loan stock's interest or discount-amortisation expense, for one sub-category and
' year, into report rows, and adds the amounts to lRptPnL.CRNetPnLConDil. When issue dates fall
' inside the year, the period payments are cut into segments at each issue date and each segment's
' share is found by counting days. Conversions and redemptions, loaded by a second query, are then
' cut the same way, once per transaction. When no issue date falls in that window, the year's
' payments are summed once, net of conversions and redemptions, and each transaction gets its own
' row. Every computed amount goes both into the running total and into a row added through
' objDataTable.AddDtReportRow.
Partial Public Class clsPnlCalculateExpensesWithRI


    ''' <summary>
    ''' Builds the report rows for the dividend row at intRowIndex. It returns that row's SubCatId
    ''' and YearId as a two-element string array. strType "LoanStockInt" selects the interest
    ''' wording, and any other value selects the amortisation wording. intYear 1 selects the
    ''' current-year ids of lRptParam and puts amounts in the third AddDtReportRow argument. Any
    ''' other value selects the corresponding-year ids and the fifth argument. dtblRevisedTable
    ''' supplies the issue dates and dtblConvDividend the conversion and redemption payments. The
    ''' date strings are placed between # signs in DataTable filter expressions, so they must be in
    ''' a form those date literals accept.
    ''' </summary>
    Private Function calculateLoanStockExpensesSub(ByVal strType As String, ByVal intRowIndex As Integer, ByVal dtblDividend As DataTable, ByVal dtblRevisedTable As DataTable, ByVal dtblConvDividend As DataTable, _
                                                   ByVal objDataTable As clsBuildDataTable, ByVal strYearStartDate As String, ByVal strYearEndDate As String, ByVal intYear As Short) As String()

        ' In the branch with no issue dates, dclInterestExpenses first holds the gross sum and
        ' then the net sum. In the issue branch, dclCompInterestExpenses collects the share of one
        ' transaction for one segment, and is reset before each transaction and each later
        ' segment.
        Dim dclInterestExpenses, dclCompInterestExpenses As Decimal
        ' Starts as an empty table with no columns. The issue branch replaces it with the joined
        ' period table, and the other branch replaces it only when conversion rows exist.
        Dim dtblMWD As New DataTable
        ' drwIncreasedRows is reused for every selection of period rows, so each loop reads only
        ' the selection made just before it. x first holds the issue rows inside the window. In
        ' the branch that finds none, x is reused for the matching conversion rows.
        Dim drwIncreasedRows(), x() As DataRow

        Dim intSubCatID, intYearId As Integer
        ' The same aggregate expression is passed to every DataTable.Compute call. Compute returns
        ' DBNull when no row matches the filter, and assigning DBNull to a Decimal throws. That is
        ' why each Compute call below sits in a Try.
        Dim strSumPaymentAmt As String = "Sum(PaymentAmt)"
        Dim strFilterCriteria As String = ""
        ' The upper bound is 1, so the array holds exactly two entries. Both are filled just
        ' before the return.
        Dim strReturn(1) As String

        ' Both keys come from the row being processed. They are used to gather every period row of
        ' the same sub-category and year, and they are what the method returns.
        intSubCatID = CInt(dtblDividend.Rows(intRowIndex).Item("SubCatId"))
        intYearId = CInt(dtblDividend.Rows(intRowIndex).Item("YearId"))

        ' intTransId starts at 0. The grouping loops treat 0 as meaning no TransId has been seen
        ' yet, so the first row always opens a new transaction. intMWD is reused: first as the
        ' counter of the two-part query, then as the row counter over dtbl1 or dtblMWD.
        Dim intMWD, i, j, intTransId As Integer
        Dim strTransFilter As String
        Dim dclDividend, dclCompareAmt As Decimal
        Dim strMinIssueDate, strMaxIssueDate As String
        ' Each Diff and DiffVal pair holds two day counts. One is a period's length counted with
        ' both ends. The other is the number of that period's days falling in the current segment.
        ' Their ratio scales the period's PaymentAmt.
        Dim intIssueMinDiffVal, intIssueMinDiff, intIssueMaxDiffVal, intIssueMaxDiff As Integer
        Dim strMinEndDate As String
        Dim intMinStartDiff, intMinStartDiffVal2 As Integer
        Dim intMaxStartDiff, intMaxStartDiffVal, intMaxEndDiffVal2 As Integer

        Dim strLoanStkInvestSQL2 As String
        Dim dtbl1, dtbl As DataTable

        ' dtbl refers to the caller's revised table itself; no copy is made, so the Select below
        ' reads the caller's rows.
        dtbl = dtblRevisedTable
        ' Collects issue rows whose IssueDate is on or after both the year start and the dividend
        ' row's StartDate, and on or before that row's TransDate. No sort order is given to
        ' Select. If at least one row qualifies, the payments are split at those dates. Otherwise
        ' the summing branch near the end runs.
        x = dtbl.Select("IssueDate >= #" & strYearStartDate & "# AND IssueDate <= " & "#" & formatDate(dtblDividend.Rows(intRowIndex).Item("TransDate")) & "# AND " & "IssueDate >= #" & formatDate(dtblDividend.Rows(intRowIndex).Item("StartDate")) & "#")

        If x.Length > 0 Then
            ' Gathers every dividend row of the same sub-category and year, ordered by MonthId,
            ' not only the row at intRowIndex. joinIssueTable turns them into dtblMWD. The code
            ' below reads StartDate, EndDate, IssueDate, PaymentAmt, SubCatName, ShareId,
            ' TransDate and the quarter and month keys from that table.
            drwIncreasedRows = dtblDividend.Select("SubCatId = " & intSubCatID & " AND YearId = " & intYearId, "MonthId")

            dtblMWD = joinIssueTable(drwIncreasedRows)

            'deduct the converted amount from the dividend
            With dtblMWD
                ' Each period row's PaymentAmt is lowered in place by the conversion and
                ' redemption payments of the same sub-category, year, quarter and month that are
                ' dated up to the year end. Every segment computed afterwards therefore works on
                ' net amounts. Example: a month of 500 with conversion payments of 120 becomes
                ' 380.
                For i = 0 To .Rows.Count - 1
                    Try
                        dclCompareAmt = dtblConvDividend.Compute(strSumPaymentAmt, "SubCatId = " & .Rows(i).Item("SubCatId") & " AND YearId = " & .Rows(i).Item("YearId") & " AND QuarterId = " & .Rows(i).Item("QuarterId") & " AND MonthId = " & .Rows(i).Item("MonthId") & " AND TransDate <= #" & strYearEndDate & "#")
                    Catch ex As Exception
                        ' When no conversion row matches, Compute returns DBNull and the cast
                        ' fails. The period then keeps its full amount because 0 is subtracted.
                        dclCompareAmt = 0
                    End Try

                    .Rows(i).Item("PaymentAmt") = .Rows(i).Item("PaymentAmt") - dclCompareAmt
                Next
            End With

            strTransFilter = ""

            ' The loop runs to x.Length inclusive, one pass more than there are issue rows. Pass 0
            ' covers periods up to the first issue date. Passes 1 to x.Length - 1 cover the
            ' stretch between consecutive issue dates. The final pass, i = x.Length, covers the
            ' stretch after the last one, where x(i) must not be read.
            For i = 0 To x.Length
                ' Each pass starts its own total. The total is written to a row and added to
                ' CRNetPnLConDil at the end of that pass only, so no amount is counted in two
                ' segments.
                dclDividend = 0

                If i = 0 Then
                    ' strTransFilter keeps the last issue date at which a segment was cut. The
                    ' middle passes compare against it to detect a repeated date, and update it
                    ' only when the date changes.
                    strTransFilter = formatDate(x(i).Item("IssueDate"))

                    'Issue date
                    drwIncreasedRows = dtblMWD.Select("StartDate <= #" & strTransFilter & "#", "StartDate")
                    ' Periods come sorted by StartDate. A period ending on or before the issue
                    ' date counts in full. A period that straddles the issue date counts for its
                    ' days from StartDate up to, but not including, the issue date, over its
                    ' length with both ends counted. Example: 1 Jan to 31 Mar is 90 days; with an
                    ' issue on 1 Mar, DateDiff gives 59, so 900 contributes 900 * 59 / 90 = 590.
                    For j = 0 To drwIncreasedRows.Length - 1

                        If drwIncreasedRows(j).Item("EndDate") <= CDate(strTransFilter) Then
                            dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt")
                        Else
                            intMinStartDiffVal2 = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                            intMaxStartDiffVal = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(strTransFilter), FirstDayOfWeek.Sunday)
                            ' In Visual Basic the / operator on two Integers yields a Double. So
                            ' 59 / 90 stays a fraction instead of truncating to zero before it
                            ' multiplies the amount.
                            dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt") * (intMaxStartDiffVal / intMinStartDiffVal2)
                        End If

                    Next
                    ' Adding 0 leaves the basic figure unchanged, and only CRNetPnLConDil receives
                    ' the segment amount. The same pair follows every segment and transaction
                    ' below.
                    lRptPnL.CRNetPnLConBas += 0
                    lRptPnL.CRNetPnLConDil += dclDividend


                    'find the min issuedate
                    If CDate(drwIncreasedRows(0).Item("IssueDate")) >= CDate(strYearStartDate) Then
                        ' Reads the first selected period, the one with the earliest StartDate, so
                        ' at least one period must start on or before the first issue date. The
                        ' segment's start is that period's IssueDate, moved forward to the year
                        ' start when it is earlier.
                        strMinIssueDate = formatDate(drwIncreasedRows(0).Item("IssueDate"))
                    Else
                        strMinIssueDate = formatDate(strYearStartDate)
                    End If


                    ' The first segment ends on the day before the first issue date, so the issue
                    ' day itself belongs to the next segment's range.
                    strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))

                    ' Four near-identical calls follow. The strType test picks interest or
                    ' amortisation wording, and the intYear test places the formatted amount in
                    ' the third or fifth argument. The key repeats one share id as "LS|id|id", and
                    ' "True" is passed together with the segment's start and end dates.
                    If strType = "LoanStockInt" Then
                        If intYear = 1 Then
                            ' In year 1 the share id comes from the dividend row at intRowIndex.
                            ' The other-year call reads it from the first selected period row.
                            objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " loan stock interest (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                        Else
                            objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " loan stock interest (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                        End If
                    Else
                        If intYear = 1 Then
                            objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " amortasation of discount (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                        Else
                            objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " amortasation of discount (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                        End If
                    End If
                ElseIf i <> x.Length Then
                    ' A segment is computed only when this issue date differs from the last one
                    ' cut at. A repeated date falls to the Else further down, which writes a zero
                    ' row instead.
                    If x(i).Item("IssueDate") <> CDate(strTransFilter) Then
                        strTransFilter = formatDate(x(i).Item("IssueDate"))
                        ' if one issue date, then, first issue date = last 
                        'if more than one issue date, get the last issue date begin with second one
                        drwIncreasedRows = dtblMWD.Select("EndDate >= #" & formatDate(x(i - 1).Item("IssueDate")) & "# AND StartDate <= #" & strTransFilter & "#", "StartDate")
                        For j = 0 To drwIncreasedRows.Length - 1
                            'Issue date
                            'take the newest issue date from issue table (9 Aug, 20 oct)
                            'compare start and end date with this issue date
                            'if issue date is no longer in this period, then we directly abandon it.

                            If j = 0 Then

                                ' For the earliest overlapping period, the counted days run from
                                ' the previous issue date, with both ends included. They run to
                                ' this issue date when it is the only period, and to its own
                                ' EndDate otherwise. Example: a 90-day period from 1 Jan to 31
                                ' Mar, previous issue 1 Feb and this issue 1 Mar, gives (28 + 1) /
                                ' 90 of its amount.
                                intIssueMinDiff = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1

                                If drwIncreasedRows.Length - 1 = 0 Then
                                    intIssueMinDiffVal = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(strTransFilter), FirstDayOfWeek.Sunday) + 1
                                Else
                                    intIssueMinDiffVal = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                End If


                                ' The ratio multiplies the period's PaymentAmt, which has already
                                ' been reduced by the conversion payments in the earlier loop.
                                dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt") * (intIssueMinDiffVal / intIssueMinDiff)

                                ''compare if issuedate earlier than the startdate, then, use day difference to calculate dclDividend ' / choose the end date, if the end date is still lower than the original date
                            ElseIf j = drwIncreasedRows.Length - 1 Then
                                ' When two or more periods overlap, the latest counts from its
                                ' StartDate up to, but not including, this issue date. Example: 1
                                ' Apr to 30 Jun is 91 days; an issue on 1 May gives DateDiff 30,
                                ' so 30 / 91 of its amount.
                                intIssueMaxDiff = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                intIssueMaxDiffVal = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(strTransFilter), FirstDayOfWeek.Sunday)
                                dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt") * (intIssueMaxDiffVal / intIssueMaxDiff)
                            Else
                                ' Periods lying wholly between the two issue dates count in full.
                                dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt")
                            End If
                        Next

                        lRptPnL.CRNetPnLConBas += 0
                        lRptPnL.CRNetPnLConDil += dclDividend

                        ' The segment runs from the previous issue date to the day before this
                        ' one. If that day is on or after the year end, the end shown is the issue
                        ' date itself. Example: with year end 31 Dec and an issue on 1 Jan, the
                        ' day before is 31 Dec, which meets the test, so the end is 1 Jan.
                        strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))
                        If DateAdd("d", -1, x(i).Item("IssueDate")) >= CDate(strYearEndDate) Then
                            strMaxIssueDate = formatDate(DateAdd("d", 0, x(i).Item("IssueDate")))
                        Else
                            strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))
                        End If

                        ' Same row layout as the first segment, but here the name and the share id
                        ' in the key come from the first overlapping period in both years.
                        If strType = "LoanStockInt" Then
                            If intYear = 1 Then
                                objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " loan stock interest (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                    "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " loan stock interest (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                    "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                            End If
                        Else
                            If intYear = 1 Then
                                objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " amortasation of discount (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                    "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow(drwIncreasedRows(0).Item("SubCatName") & " amortasation of discount (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                    "LS|" & drwIncreasedRows(0).Item("ShareId") & "|" & drwIncreasedRows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                            End If
                        End If
                    Else
                        'x(i).Item("IssueDate") = CDate(strTransFilter) and i<> x.length
                        'can;t get the same issuedate in a secquence
                        strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))

                        ' For a repeated issue date, no period is prorated and nothing is added to
                        ' CRNetPnLConDil. A row with amount 0 is still written, named and keyed
                        ' from the first row of dtblMWD. Its dates follow the same previous-date
                        ' and day-before rules.
                        If DateAdd("d", -1, x(i).Item("IssueDate")) >= CDate(strYearEndDate) Then
                            strMaxIssueDate = formatDate(DateAdd("d", 0, x(i).Item("IssueDate")))
                        Else
                            strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))
                        End If

                        If strType = "LoanStockInt" Then
                            If intYear = 1 Then
                                ' Year 1 places the zero in the third argument and other years in
                                ' the fifth, as in the computed segments.
                                objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " loan stock " & "interest (net of tax)", "", clsReportLibrary.formatInteger(0), "", "", _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " loan stock " & "interest (net of tax)", "", "", "", clsReportLibrary.formatInteger(0), _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            End If
                        Else
                            If intYear = 1 Then
                                objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " amortasation of " & "discount (net of tax)", "", clsReportLibrary.formatInteger(0), "", "", "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), _
                                                            "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & "amortasation of discount (net of tax)", "", "", "", clsReportLibrary.formatInteger(0), "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"),
                                                            "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                            End If
                        End If
                    End If

                Else

                    ' Final pass. The segment starts at the last issue date and ends at the
                    ' TransDate of dtblMWD's first row. Both are passed with "False" instead of
                    ' "True".
                    strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))
                    strMinEndDate = formatDate(dtblMWD.Rows(0).Item("TransDate"))

                    ' The tail is made of periods ending on or after the last issue date, ordered
                    ' by StartDate. Only the earliest is prorated. Every later period counts in
                    ' full, with no cut at the far end.
                    drwIncreasedRows = dtblMWD.Select("EndDate >= #" & formatDate(x(i - 1).Item("IssueDate")) & "#", "StartDate")
                    For j = 0 To drwIncreasedRows.Length - 1
                        If j = 0 Then
                            ' The earliest period counts from the last issue date, with both ends
                            ' included. It counts to its own TransDate when it is the only period,
                            ' and to its EndDate otherwise, over its full length. Example: period
                            ' 1 Apr to 30 Jun (91 days), last issue 1 May, with more periods after
                            ' it: DateDiff to 30 Jun is 60, plus 1 gives 61 / 91.
                            intIssueMinDiff = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1

                            If drwIncreasedRows.Length - 1 = 0 Then
                                intIssueMinDiffVal = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("TransDate")), FirstDayOfWeek.Sunday) + 1
                            Else
                                intIssueMinDiffVal = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                            End If

                            dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt") * (intIssueMinDiffVal / intIssueMinDiff)
                            'compare if issuedate earlier than the startdate, then, use day difference to calculate dclDividend ' / choose the end date, if the end date is still lower than the original date
                        Else
                            dclDividend = dclDividend + drwIncreasedRows(j).Item("PaymentAmt")
                        End If
                    Next

                    ' The tail amount is added to the running total like every other segment,
                    ' before its row is written.
                    lRptPnL.CRNetPnLConBas += 0
                    lRptPnL.CRNetPnLConDil += dclDividend

                    ' Tail rows take the name and share id from dtblMWD's first row in both years.
                    ' The end date given is strMinEndDate, not a day-before value.
                    If strType = "LoanStockInt" Then

                        If intYear = 1 Then
                            objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " loan stock " & "interest (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                        Else
                            objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " loan stock " & "interest (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                        End If
                    Else
                        If intYear = 1 Then
                            objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & " amortasation of " & "discount (net of tax)", "", clsReportLibrary.formatInteger(dclDividend), "", "", _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "False", strMinIssueDate, strMinEndDate, "", "", "", "")

                        Else
                            objDataTable.AddDtReportRow(dtblMWD.Rows(0).Item("SubCatName") & _
                                                                                                                "amortasation of discount (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclDividend), _
                                                                                                                "LS|" & dtblMWD.Rows(0).Item("ShareId") & "|" & dtblMWD.Rows(0).Item("ShareId"), "False", strMinIssueDate, strMinEndDate, "", "", "", "")

                        End If
                    End If
                End If
            Next

            ' Conversions and redemptions are split per transaction only when the conversion table
            ' has rows. Otherwise the issue branch ends after the dividend segments.
            If dtblConvDividend.Rows.Count > 0 Then


                ' here filter the dev and cap

                If intYear = 1 Then
                    ' Year 1 uses the current year and year-to-date ids, and other years use the
                    ' corresponding ids. This version of the filter is spliced into the SQL text
                    ' built below.
                    strFilterCriteria = transFilterWithTableNameString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)

                Else
                    strFilterCriteria = transFilterWithTableNameString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                End If

                strLoanStkInvestSQL2 = ""
                ' LoadExpensesWhenConvOrRedeemStatement produces two statements, for intMWD 0 and
                ' 1. Each gets the same sub-category, filter and year-end condition appended, so
                ' the text it returns must end where a condition can follow. The statements are
                ' joined with UNION, and the whole result is ordered by TransId.
                For intMWD = 0 To 1
                    If intMWD = 0 Then
                        strLoanStkInvestSQL2 = LoadExpensesWhenConvOrRedeemStatement(strType, intMWD) & "SubCategoryID = " & intSubCatID & " AND " & strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#"
                    Else
                        strLoanStkInvestSQL2 = strLoanStkInvestSQL2 & " UNION " & LoadExpensesWhenConvOrRedeemStatement(strType, intMWD) & "SubCategoryID = " & intSubCatID & " AND " & strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#"
                    End If
                Next

                strLoanStkInvestSQL2 = strLoanStkInvestSQL2 & " ORDER BY TransId"
                ' dtblMain runs the query and returns its rows. Ordering by TransId puts each
                ' transaction's rows next to each other, which the grouping test below relies on.
                dtbl1 = dtblMain(strLoanStkInvestSQL2)

                With dtbl1
                    ' Only the first row of each TransId starts a computation, and later rows of
                    ' the same TransId are passed over. The per-transaction work gathers all of
                    ' them again through TransId filters on dtbl1.
                    For intMWD = 0 To .Rows.Count - 1

                        If intTransId = 0 Or .Rows(intMWD).Item("TransId") <> intTransId Then
                            intTransId = .Rows(intMWD).Item("TransId")
                            ' Reset so that one transaction's amounts never carry into the next.
                            dclCompInterestExpenses = 0
                            If intYear = 1 Then
                                ' The filter is rebuilt with transFilterString because, from here
                                ' on, it is used in DataTable.Compute over dtbl1 rather than in
                                ' SQL text.
                                strFilterCriteria = transFilterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                            Else
                                strFilterCriteria = transFilterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                            End If
                            'if the first comparison did'nt out of the coupon date of this year
                            If .Rows(intMWD).Item("TransDate") >= x(0).Item("IssueDate") Then

                                'MWD 
                                'find which partition we are in.
                                For i = 0 To x.Length
                                    ' As in the dividend loop, pass 0 is the stretch up to the
                                    ' first issue date, the middle passes are the stretches
                                    ' between issue dates, and pass x.Length is the stretch after
                                    ' the last one. The counter i is reused from the earlier loop.
                                    If i = 0 Then

                                        '1st comparision is after issue date but before year end
                                        drwIncreasedRows = dtbl1.Select("StartDate <= #" & formatDate(x(i).Item("IssueDate")) & "# AND " & "TransId = " & intTransId, "StartDate")
                                        ' Takes only this transaction's periods that start on or
                                        ' before the first issue date. Each counts in full when it
                                        ' ends by that date. Otherwise it counts for its days
                                        ' before the issue date over its length, as in the
                                        ' dividend's first segment.
                                        For j = 0 To drwIncreasedRows.Length - 1

                                            If drwIncreasedRows(j).Item("EndDate") <= x(i).Item("IssueDate") Then
                                                dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt")
                                            Else
                                                intMinStartDiffVal2 = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                                ' Here i is 0, so x(0) and x(i) are the same issue
                                                ' row.
                                                intMaxStartDiffVal = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(x(0).Item("IssueDate")), FirstDayOfWeek.Sunday)
                                                dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt") * (intMaxStartDiffVal / intMinStartDiffVal2)
                                            End If
                                        Next
                                        lRptPnL.CRNetPnLConBas += 0
                                        lRptPnL.CRNetPnLConDil += dclCompInterestExpenses


                                        'find the min issuedate
                                        If .Rows(intMWD).Item("IssueDate") >= CDate(strYearStartDate) Then
                                            ' Unlike the dividend case, the start is taken from
                                            ' this transaction row's own IssueDate in dtbl1, moved
                                            ' forward to the year start when it is earlier.
                                            strMinIssueDate = formatDate(.Rows(intMWD).Item("IssueDate"))
                                        Else
                                            strMinIssueDate = formatDate(strYearStartDate)
                                        End If


                                        'if end date = or > yearend, then yearend, else = -1
                                        If DateAdd("d", -1, x(i).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                            ' The end is the day before the first issue date, or
                                            ' the issue date itself when that day is on or after
                                            ' the year end.
                                            strMaxIssueDate = formatDate(DateAdd("d", 0, x(i).Item("IssueDate")))
                                        Else
                                            strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))
                                        End If
                                        ' The label names a conversion when TransType is
                                        ' "Conversion" and a redemption for any other value, and
                                        ' it shows the transaction's TransDate. The key ends with
                                        ' the TransId instead of repeating the share id. The
                                        ' wording for years other than 1 begins with "Interests".
                                        If strType = "LoanStockInt" Then
                                            If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                         "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                Else
                                                    objDataTable.AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                         "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                End If

                                            Else
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                         "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                Else
                                                    objDataTable.AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                         "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                End If
                                            End If

                                        Else
                                            ' The amortisation rows use the same conversion or
                                            ' redemption choice, year placement and key as the
                                            ' interest rows above.
                                            If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                     "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                Else
                                                    objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                     "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                End If
                                            Else
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                     "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                Else
                                                    objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                     "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Every later pass starts from zero, so each row reports
                                        ' only that segment's share of the transaction.
                                        dclCompInterestExpenses = 0
                                        If i <> x.Length Then
                                            ' When this issue date repeats the previous one, a row
                                            ' is still written with zero. In year 1 it shows
                                            ' dclCompInterestExpenses, which has just been reset
                                            ' to 0, and in other years a literal 0.
                                            If x(i).Item("IssueDate") = x(i - 1).Item("IssueDate") Then
                                                strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))

                                                ' Same end-date rule as elsewhere: the day before
                                                ' the issue date, unless that day reaches the year
                                                ' end.
                                                If DateAdd("d", -1, x(i).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                                    strMaxIssueDate = formatDate(DateAdd("d", 0, x(i).Item("IssueDate")))
                                                Else
                                                    strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))
                                                End If

                                                If strType = "LoanStockInt" Then
                                                    If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                        Else
                                                            objDataTable.AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(0), _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                                                        End If
                                                    Else
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                        Else
                                                            objDataTable.AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(0), _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                                                        End If
                                                    End If
                                                Else
                                                    If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                        Else
                                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(0), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")

                                                        End If
                                                    Else
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                        Else
                                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(0), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                ' A middle segment is computed only when the
                                                ' transaction is dated on or after the issue date
                                                ' that closes it. Otherwise the pass writes nothing.
                                                ' Segments lying beyond the transaction date produce
                                                ' no row, while the final pass still runs.
                                                If .Rows(intMWD).Item("TransDate") >= x(i).Item("IssueDate") Then

                                                    'so we cannot use end date as the compare
                                                    drwIncreasedRows = dtbl1.Select("EndDate >= #" & formatDate(x(i - 1).Item("IssueDate")) & "#" & " AND StartDate <= #" & formatDate(x(i).Item("IssueDate")) & "#" & " AND TransId = " & intTransId, "StartDate")
                                                    ' Periods of this transaction that overlap the
                                                    ' stretch between the previous and this issue date
                                                    ' are ordered by StartDate and weighed with the
                                                    ' dividend's middle-segment rules. The earliest
                                                    ' counts from the previous issue date, the latest
                                                    ' counts up to the day before this one, and the rest
                                                    ' count in full.
                                                    For j = 0 To drwIncreasedRows.Length - 1
                                                        'issue date
                                                        'take the newest issue date from issue table (9 Aug, 20 oct)
                                                        'compare start and end date with this issue date
                                                        'if issue date is no longer in this period, then we directly abandon it.
                                                        If j = 0 Then
                                                            intMinStartDiffVal2 = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                                            If drwIncreasedRows.Length - 1 = 0 Then

                                                                ' With a single overlapping period, the share runs
                                                                ' from the previous issue date to this one, with
                                                                ' both ends counted. Example: previous 10 Jan and
                                                                ' this 20 Jan, inside 1 Jan to 31 Mar, gives
                                                                ' DateDiff 10, plus 1, so 11 / 90.
                                                                intMinStartDiff = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(x(i).Item("IssueDate")), FirstDayOfWeek.Sunday) + 1
                                                            Else
                                                                intMinStartDiff = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                                            End If

                                                            dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt") * (intMinStartDiff / intMinStartDiffVal2)

                                                            ''compare if issuedate earlier than the startdate, then, use day difference to calculate dclDividend ' / choose the end date, if the end date is still lower than the original date
                                                        ElseIf j = drwIncreasedRows.Length - 1 Then
                                                            intMaxEndDiffVal2 = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                                            ' The latest period counts from its StartDate up to,
                                                            ' but not including, this issue date. Example: 1 Apr
                                                            ' to 30 Jun with an issue on 15 Apr gives 14 / 91.
                                                            intMaxStartDiff = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(x(i).Item("IssueDate")), FirstDayOfWeek.Sunday)
                                                            dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt") * (intMaxStartDiff / intMaxEndDiffVal2)
                                                        Else
                                                            ' Periods wholly inside the stretch count in full.
                                                            dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt")
                                                        End If

                                                    Next
                                                    lRptPnL.CRNetPnLConBas += 0
                                                    ' Each computed segment adds to CRNetPnLConDil
                                                    ' before its row is written.
                                                    lRptPnL.CRNetPnLConDil += dclCompInterestExpenses


                                                    'min issue date always = issue date of earler table

                                                    strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))

                                                    'if end date >= yearend, then yearend, else = -1
                                                    If DateAdd("d", -1, x(i).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                                        ' Uses the previous issue date as the start and the
                                                        ' usual day-before end, adjusted at the year end.
                                                        strMaxIssueDate = formatDate(DateAdd("d", 0, x(i).Item("IssueDate")))
                                                    Else
                                                        strMaxIssueDate = formatDate(DateAdd("d", -1, x(i).Item("IssueDate")))
                                                    End If

                                                    ' Row layout matches the first transaction segment:
                                                    ' wording by strType and TransType, amount position
                                                    ' by intYear, key "LS|share id|TransId".
                                                    If strType = "LoanStockInt" Then
                                                        If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                            If intYear = 1 Then
                                                                objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            Else
                                                                objDataTable.AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            End If
                                                        Else
                                                            If intYear = 1 Then
                                                                objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            Else
                                                                objDataTable.AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                            "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            End If
                                                        End If
                                                    Else
                                                        If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                            If intYear = 1 Then
                                                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            Else
                                                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            End If
                                                        Else
                                                            If intYear = 1 Then
                                                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            Else
                                                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "True", strMinIssueDate, strMaxIssueDate, "", "", "", "")
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' Final pass for the transaction. The segment runs
                                            ' from the last issue date to this transaction's own
                                            ' TransDate, and its rows carry "False".
                                            strMinIssueDate = formatDate(x(i - 1).Item("IssueDate"))
                                            strMinEndDate = formatDate(.Rows(intMWD).Item("TransDate"))

                                            ' Takes every period of this transaction ending on or
                                            ' after the last issue date, ordered by StartDate. The
                                            ' filter has no upper date bound.
                                            drwIncreasedRows = dtbl1.Select("EndDate >= #" & formatDate(x(i - 1).Item("IssueDate")) & "# " & "AND TransId = " & intTransId, "StartDate")

                                            For j = 0 To drwIncreasedRows.Length - 1
                                                'issue date
                                                'take the newest issue date from issue table (9 Aug, 20 oct)
                                                'compare start and end date with this issue date
                                                'if issue date is no longer in this period, then we directly abandon it.
                                                If j = 0 Then

                                                    ' Here intMinStartDiff is the period length and
                                                    ' intMinStartDiffVal2 the counted days, the reverse
                                                    ' of their roles in the middle segments; the ratio
                                                    ' is still counted days over length. Example: period
                                                    ' 1 Jan to 31 Mar (90 days), last issue 1 Mar,
                                                    ' single row with TransDate 15 Mar: DateDiff is 14,
                                                    ' plus 1, giving 15 / 90.
                                                    intMinStartDiff = DateDiff(DateInterval.Day, CDate(drwIncreasedRows(j).Item("StartDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1
                                                    If drwIncreasedRows.Length - 1 = 0 Then

                                                        intMinStartDiffVal2 = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("TransDate")), FirstDayOfWeek.Sunday) + 1
                                                    Else

                                                        intMinStartDiffVal2 = DateDiff(DateInterval.Day, CDate(x(i - 1).Item("IssueDate")), CDate(drwIncreasedRows(j).Item("EndDate")), FirstDayOfWeek.Sunday) + 1

                                                    End If

                                                    dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt") * (intMinStartDiffVal2 / intMinStartDiff)

                                                    ''compare if issuedate earlier than the startdate, then, use day difference to calculate dclDividend ' / choose the end date, if the end date is still lower than the original date
                                                Else
                                                    ' Later periods of the tail count in full, with no
                                                    ' proration at the far end.
                                                    dclCompInterestExpenses = dclCompInterestExpenses + drwIncreasedRows(j).Item("PaymentAmt")
                                                End If

                                            Next

                                            lRptPnL.CRNetPnLConBas += 0
                                            ' The tail share of the transaction is added to the
                                            ' running total before its row is written.
                                            lRptPnL.CRNetPnLConDil += dclCompInterestExpenses
                                            ' Same wording choices as the other transaction rows,
                                            ' but with "False" and the TransDate as the end date.
                                            If strType = "LoanStockInt" Then
                                                If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    Else
                                                        objDataTable.AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")

                                                    End If
                                                Else
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    Else
                                                        objDataTable.AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    End If
                                                End If
                                            Else
                                                If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    Else
                                                        objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    End If
                                                Else
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    Else
                                                        objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", strMinIssueDate, strMinEndDate, "", "", "", "")
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                Next
                            Else
                                Try
                                    ' Totals this transaction's PaymentAmt in dtbl1 for the
                                    ' sub-category, the transFilterString filter and the year-end
                                    ' bound. Any failure of Compute, including the no-match DBNull
                                    ' case, gives 0.
                                    dclCompInterestExpenses = dtbl1.Compute(strSumPaymentAmt, "SubCatId = " & intSubCatID & " AND " & strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "# AND TransId = " & intTransId)
                                Catch eobj As Exception
                                    dclCompInterestExpenses = 0
                                End Try


                                lRptPnL.CRNetPnLConBas += 0
                                ' The whole transaction amount goes to CRNetPnLConDil in one step,
                                ' since no split was made.
                                lRptPnL.CRNetPnLConDil += dclCompInterestExpenses

                                ' These rows carry "False" and empty strings in the date arguments
                                ' because the transaction lies before the first issue date and was
                                ' not split.
                                If strType = "LoanStockInt" Then
                                    If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                        If intYear = 1 Then
                                            objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        Else
                                            objDataTable.AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        End If
                                    Else
                                        If intYear = 1 Then
                                            objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        Else
                                            objDataTable.AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        End If
                                    End If
                                Else
                                    If .Rows(intMWD).Item("TransType") = "Conversion" Then
                                        If intYear = 1 Then
                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        Else
                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that converted on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        End If
                                    Else
                                        If intYear = 1 Then
                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dclCompInterestExpenses), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        Else
                                            objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock " & "that redeemed on " & formatDate(.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dclCompInterestExpenses), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & intTransId, "False", "", "", "", "", "", "")
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Next
                End With


            End If

        Else
            If intYear = 1 Then
                ' With no issue date inside the window, the year's payments are summed through a
                ' filter that transFilterWithSubIDString builds from the sub-category and the year
                ' ids chosen by intYear.
                strFilterCriteria = transFilterWithSubIDString(intSubCatID, lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
            Else
                strFilterCriteria = transFilterWithSubIDString(intSubCatID, lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
            End If

            Try
                dclInterestExpenses = dtblDividend.Compute(strSumPaymentAmt, strFilterCriteria)
            Catch eobj As Exception
                ' The Catch runs Compute again. Only when that result is DBNull, meaning no row
                ' matched, is the exception written to the console and the total set to 0.
                If IsDBNull(dtblDividend.Compute(strSumPaymentAmt, strFilterCriteria)) Then
                    Console.WriteLine(eobj.ToString)
                    dclInterestExpenses = 0
                End If


            End Try


            Try
                ' Same pattern for the conversion and redemption payments, also bounded by the
                ' year end.
                dclCompInterestExpenses = dtblConvDividend.Compute(strSumPaymentAmt, strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#")
            Catch eobj As Exception
                If IsDBNull(dtblConvDividend.Compute(strSumPaymentAmt, strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#")) Then
                    Console.WriteLine(eobj.ToString)
                    dclCompInterestExpenses = 0
                End If
            End Try

            ' The net figure is what the main row reports. Example: payments of 1000 and
            ' conversions of 150 give 850.
            dclInterestExpenses = dclInterestExpenses - dclCompInterestExpenses

            ' When conversion rows exist, dtblMWD is replaced by a fresh table with one summed row
            ' per TransId. Otherwise it stays the empty table from the declaration, so the loops
            ' over its rows below run zero times.
            If dtblConvDividend.Rows.Count > 0 Then
                dtblMWD = New DataTable
                With dtblMWD.Columns
                    .Add("PaymentAmt", GetType(Decimal))
                    .Add("TransId", GetType(Decimal))
                    .Add("TransDate", GetType(Date))
                    .Add("TransType", GetType(String))
                End With
                ' Sorting by "TransId" keeps each transaction's rows adjacent, which the grouping
                ' test inside the loop depends on.
                x = dtblConvDividend.Select(strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#", "TransId")

                For i = 0 To x.Length - 1
                    ' A new entry starts only when the TransId differs from the previous row's.
                    ' x is sorted by TransId, so the rows of one TransId are adjacent.
                    If intTransId = 0 Or x(i).Item("TransId") <> intTransId Then
                        intTransId = x(i).Item("TransId")
                        Try
                            ' Sums this TransId alone under the same filter, and uses 0 when
                            ' Compute fails. Example: TransId 7 with rows of 100 and 50 yields one
                            ' row of 150. Its TransDate and TransType come from the first row seen
                            ' for that TransId.
                            dclDividend = dtblConvDividend.Compute(strSumPaymentAmt, strFilterCriteria & " AND TransDate <= #" & strYearEndDate & "#" & " AND TransId = " & intTransId)
                        Catch eobj As Exception
                            dclDividend = 0
                        End Try
                        With dtblMWD
                            ' Rows.Add() with no values appends an empty row. The row is then
                            ' filled through the index Rows.Count - 1, which is the row just
                            ' added.
                            .Rows.Add()
                            With .Rows(.Rows.Count - 1)
                                .Item("PaymentAmt") = dclDividend
                                .Item("TransId") = intTransId
                                .Item("TransDate") = x(i).Item("TransDate")
                                .Item("TransType") = x(i).Item("TransType")
                            End With
                        End With
                    End If
                Next
            End If

            ' CRNetPnLConDil receives the net amount and then each transaction total. When both
            ' sums succeed, it therefore grows by the gross payments: 850 + 150 = 1000 in the
            ' example above.
            lRptPnL.CRNetPnLConBas += 0
            lRptPnL.CRNetPnLConDil += dclInterestExpenses
            With dtblMWD
                For intMWD = 0 To .Rows.Count - 1
                    lRptPnL.CRNetPnLConDil += .Rows(intMWD).Item("PaymentAmt")
                Next
            End With

            ' Writes one main row with the net amount, followed by one row per transaction in
            ' dtblMWD. Each transaction row is labelled conversion or redemption by its TransType
            ' and shows its TransDate. All rows carry "False" and no segment dates.
            With objDataTable
                If strType = "LoanStockInt" Then
                    If intYear = 1 Then
                        ' Year 1 places the amounts in the third argument, and the transaction
                        ' keys end with each row's TransId.
                        objDataTable.AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stocks interests (net of tax)", "", clsReportLibrary.formatInteger(dclInterestExpenses), "", "", _
                                                                                           "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "False", "", "", "", "", "", "")

                        For intMWD = 0 To dtblMWD.Rows.Count - 1
                            If dtblMWD.Rows(intMWD).Item("TransType") = "Conversion" Then
                                objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            End If
                        Next

                    Else
                        ' Years other than 1 place the amounts in the fifth argument, and the
                        ' main-row wording differs slightly from year 1.
                        objDataTable.AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock interest (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclInterestExpenses), _
                                                                                                                                "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "False", "", "", "", "", "", "")

                        For intMWD = 0 To dtblMWD.Rows.Count - 1
                            If dtblMWD.Rows(intMWD).Item("TransType") = "Conversion" Then
                                objDataTable.AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            End If
                        Next
                    End If
                Else
                    If intYear = 1 Then
                        ' The amortisation wording follows the same split between the main row and
                        ' the per-transaction rows.
                        objDataTable.AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " amortasation of discount (net of tax)", "", clsReportLibrary.formatInteger(dclInterestExpenses), "", "", _
                                                                                        "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "False", "", "", "", "", "", "")

                        For intMWD = 0 To dtblMWD.Rows.Count - 1
                            If dtblMWD.Rows(intMWD).Item("TransType") = "Conversion" Then
                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), "", "", _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            End If
                        Next
                    Else
                        objDataTable.AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock amortasation of discount (net of tax)", "", "", "", clsReportLibrary.formatInteger(dclInterestExpenses), _
                                                                                                                                "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), "False", "", "", "", "", "", "")


                        For intMWD = 0 To dtblMWD.Rows.Count - 1
                            If dtblMWD.Rows(intMWD).Item("TransType") = "Conversion" Then
                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            Else
                                objDataTable.AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblMWD.Rows(intMWD).Item("TransDate")), "", "", "", clsReportLibrary.formatInteger(dtblMWD.Rows(intMWD).Item("PaymentAmt")), _
                                                                                                                                                                    "LS|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblMWD.Rows(intMWD).Item("TransId"), "False", "", "", "", "", "", "")
                            End If
                        Next
                    End If
                End If
            End With

        End If
        ' The Integers are converted to strings on assignment. The caller receives the processed
        ' row's SubCatId and YearId whichever branch ran.
        strReturn(0) = intSubCatID
        strReturn(1) = intYearId
        Return strReturn
    End Function


End Class
