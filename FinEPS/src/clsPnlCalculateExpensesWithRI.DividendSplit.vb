' Works out the preference share dividend expense for one sub-category and year, adds each amount
' to the basic total on lRptPnL, and writes labelled report lines through
' objDataTable.AddDtReportRow. When issue rows fall between the year start and the dividend's
' transaction date, the year's dividends are first netted against matching conversion payments.
' They are then split into segments before the first issue, between consecutive issues and after
' the last one, with each period pro-rated by days. Each conversion or redemption transaction,
' loaded by SQL, is split the same way when it is dated on or after the first issue, and is
' otherwise reported as one sum. Without such issue rows, whole-year sums are reported as a net
' dividend line plus one line per transaction. The intYear value chooses between the lRptParam IDs
' for the current and corresponding years, and between the first and third amount columns.
Partial Public Class clsPnlCalculateExpensesWithRI

    ''' <summary>
    ''' Works on the dividend row at intRowIndex of dtblDividend and reaches every other dividend
    ''' row only through that row's SubCatId and YearId. dtblRevisedTable supplies the issue dates
    ''' that split the period, and dtblConvDividend the payments tied to conversions and
    ''' redemptions. intYear = 1 picks the current-year filter IDs and the first amount column,
    ''' while any other value picks the corresponding-year IDs and the third column.
    ''' strYearStartDate and strYearEndDate are pasted between # marks in filters and SQL, so they
    ''' must already be in a date form those parsers accept.
    ''' </summary>
    Private Function calculateDivExpensesSub(ByVal intRowIndex As Integer, ByVal dtblDividend As DataTable, _
                                          ByVal dtblRevisedTable As DataTable, ByVal dtblConvDividend As DataTable, _
                                          ByVal objDataTable As clsBuildDataTable, ByVal strYearStartDate As String, _
                                          ByVal strYearEndDate As String, ByVal intYear As Short) As String()

        ' Aggregate expression passed to every DataTable.Compute call below. When no row matches
        ' the filter, Compute returns DBNull, and converting that to Decimal throws, which is why
        ' each Compute call sits in a Try block.
        Dim strAmtCol As String = "Sum(PaymentAmt)"
        ' PnLCostOfIssueAmt holds the amount of the segment or net dividend line being reported.
        ' CRNetPnLTXAmt is used only in the no-issue branch, to hold the year's conversion
        ' payments.
        Dim PnLCostOfIssueAmt, CRNetPnLTXAmt As Decimal
        ' Holds the amount for a conversion or redemption line. It is set to 0 whenever a new
        ' TransId begins and again before every segment after the first.
        Dim PnLDividendAmt As Decimal
        ' drTmp holds the issue rows that split the period and does not change once set. drSelect
        ' is reselected for every step, so each use reads only the selection made just before it.
        Dim drTmp(), drSelect() As DataRow
        ' Created up front so that, when there are no conversion rows, the loops over dtbltmp near
        ' the end see an empty table and run zero times instead of failing on Nothing.
        Dim dtbltmp As New DataTable
        ' Working table whose PaymentAmt values are netted once and then read by every
        ' net-dividend segment.
        Dim dtTmpJoin As DataTable
        ' intCount is used first by the net-dividend segment loop and then again by the
        ' per-transaction segment loop. The second use starts only after the first loop has
        ' finished.
        Dim intIndex, intRCount, intCount As Integer
        Dim intSubCatId, intYearId As Integer
        ' Day counts used for pro-rating. Dividing one Integer by another with / yields a Double
        ' in Visual Basic, so a fraction such as 45/90 stays 0.5 instead of truncating to 0.
        Dim intDays, intTotalDays As Integer
        ' strEndDate keeps the last distinct issue date seen by the net-dividend segment loop; the
        ' duplicate-date test compares against it.
        Dim strSelect, strStartDate, strEndDate, strPrevStartDate, strPrevEndDate As String
        ' An upper bound of 1 gives the two elements returned at the end: SubCatId, then YearId.
        Dim arrStr(1) As String
        ' Zero means no transaction has been seen yet, which lets the grouping tests start the
        ' first group.
        Dim lastTransId, lastConvTransId As Integer
        ' Built as one UNION statement and run once to fill dtTmpConv with the rows of every
        ' conversion or redemption transaction for the sub-category.
        Dim strSQL As String
        Dim dtTmpConv As DataTable
        ' Reassigned several times: first to a table-qualified filter for the SQL, then to a plain
        ' filter for Compute on dtTmpConv, or to a sub-category filter in the no-issue branch.
        Dim strSelect2 As String = ""

        ' The SubCatId and YearId of the given row define the whole set of dividend rows this call
        ' works on, and they are also the values returned.
        intSubCatId = dtblDividend.Rows(intRowIndex).Item("SubCatId")
        intYearId = dtblDividend.Rows(intRowIndex).Item("YearId")

        ' The Select inside picks issue rows whose IssueDate lies between the year start and the
        ' dividend row's TransDate and is not before its StartDate. No sort order is given, and
        ' segments are built from these rows in the order they are returned. The rows must
        ' therefore arrive in ascending IssueDate order for each segment to begin where the last
        ' one ended.
        With dtblRevisedTable
            'For convertible preference share

            drTmp = .Select("IssueDate >= #" & strYearStartDate & "# AND IssueDate <= #" & formatDate(dtblDividend.Rows(intRowIndex).Item("TransDate")) & "# AND " & _
                            "IssueDate >= #" & formatDate(dtblDividend.Rows(intRowIndex).Item("StartDate")) & "#")

            ' At least one issue falls inside the window, so the dividend is split around issue
            ' dates. With none, the Else branch reports whole-year sums.
            If drTmp.Length > 0 Then
                ' Takes all dividend rows for this sub-category and year, ordered by MonthId, not
                ' only the row at intRowIndex.
                drSelect = dtblDividend.Select("SubCatId = " & intSubCatId & " AND YearId = " & intYearId, "MonthId")

                ' The joined table supplies, for each row, the StartDate, EndDate, IssueDate,
                ' TransDate, PaymentAmt, month keys, SubCatName and ShareId read below. Its
                ' PaymentAmt values are overwritten by the next loop.
                dtTmpJoin = joinIssueTable(drSelect)

                With dtTmpJoin
                    ' Nets each joined row's payment against conversion dividends with the same
                    ' SubCatId, YearId, QuarterId and MonthId up to year end, so the segment sums
                    ' count only the unconverted part. For example, a month paying 1000 with 250
                    ' in matching conversion rows leaves 750.
                    For intIndex = 0 To .Rows.Count - 1
                        Dim PnLDivDevdAmt As Decimal
                        ' Declared inside the loop but set on every pass by either Compute or the
                        ' handler, so no value carries over from the previous month.
                        Try
                            PnLDivDevdAmt = dtblConvDividend.Compute(strAmtCol, "SubCatId = " & .Rows(intIndex).Item("SubCatId") & _
                                        " AND YearId = " & .Rows(intIndex).Item("YearId") & _
                                        " AND QuarterId = " & .Rows(intIndex).Item("QuarterId") & _
                                        " AND MonthId = " & .Rows(intIndex).Item("MonthId") & _
                                        " AND TransDate <= #" & strYearEndDate & "#")
                        Catch ex As Exception
                            ' With no matching conversion rows, Compute returns DBNull and the
                            ' cast fails, so the month keeps its full payment.
                            PnLDivDevdAmt = 0
                        End Try

                        .Rows(intIndex).Item("PaymentAmt") = .Rows(intIndex).Item("PaymentAmt") - PnLDivDevdAmt

                    Next

                End With

                ' Cleared before the segment loop; pass 0 sets it before anything compares against
                ' it.
                strEndDate = ""
                'case1: existing, new, redemption (before start date of existing)
                'case2: existing, existing
                'case3: new, new
                For intCount = 0 To drTmp.Length
                    ' Each segment reports its own amount, so the total starts from zero on every
                    ' pass.
                    PnLCostOfIssueAmt = 0
                    ' Pass 0 handles the time before the first issue date.
                    If intCount = 0 Then

                        strEndDate = formatDate(drTmp(intCount).Item("IssueDate"))
                        ' Selects joined rows whose period starts on or before the first issue
                        ' date, earliest first.
                        drSelect = dtTmpJoin.Select("StartDate <= #" & strEndDate & "#", "StartDate")

                        For intIndex = 0 To drSelect.Length - 1
                            ' A period that ends by the issue date counts in full. One that runs
                            ' past it counts only the days before the issue date.
                            If drSelect(intIndex).Item("EndDate") <= CDate(strEndDate) Then
                                ' Amounts are negated, so a dividend paid appears as a negative
                                ' figure on the report and in the running total.
                                PnLCostOfIssueAmt = PnLCostOfIssueAmt + (drSelect(intIndex).Item("PaymentAmt") * -1)
                            Else
                                intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1

                                intDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(strEndDate))
                                ' Example: a period from 1 Jan to 31 Mar in a non-leap year has
                                ' intTotalDays = 89 + 1 = 90. With the first issue on 15 Feb,
                                ' intDays = DateDiff(1 Jan, 15 Feb) = 45 with no +1, so the issue
                                ' day itself is excluded. A payment of 1000 then contributes 1000
                                ' * 45 / 90 * -1 = -500.
                                PnLCostOfIssueAmt = PnLCostOfIssueAmt + ((drSelect(intIndex).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)
                            End If
                        Next

                        ' Adds the segment to the basic total held on lRptPnL. The diluted total
                        ' on the next line has zero added, so it does not change anywhere in this
                        ' method.
                        lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLCostOfIssueAmt
                        lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                        ' The line's start date is the issue date of the earliest selected period
                        ' when that falls inside the year, otherwise the year start. drSelect(0)
                        ' is read here, so at least one joined row must start on or before the
                        ' first issue date.
                        If CDate(drSelect(0).Item("IssueDate")) >= CDate(strYearStartDate) Then
                            strStartDate = formatDate(drSelect(0).Item("IssueDate"))
                        Else
                            strStartDate = formatDate(strYearStartDate)
                        End If

                        ' The first segment ends the day before the first issue; for example, an
                        ' issue on 15 Feb gives an end date of 14 Feb.
                        strPrevEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))

                        ' Year 1 puts the amount in the first amount column and any other year
                        ' puts it in the third. Share-level lines use the key PF|ShareId|ShareId,
                        ' and every split line before the final segment carries the flag "True".
                        If intYear = 1 Then
                            objDataTable.AddDtReportRow(drSelect(0).Item("SubCatName") & " preference share dividend", _
                                                        formatInteger(PnLCostOfIssueAmt), "", "", "", _
                                                        "PF|" & drSelect(0).Item("ShareId") & "|" & drSelect(0).Item("ShareId"), _
                                                         "True", strStartDate, strPrevEndDate)
                        Else
                            objDataTable.AddDtReportRow(drSelect(0).Item("SubCatName") & " preference share dividend", _
                                                        "", "", formatInteger(PnLCostOfIssueAmt), "", _
                                                        "PF|" & drSelect(0).Item("ShareId") & "|" & drSelect(0).Item("ShareId"), _
                                                        "True", strStartDate, strPrevEndDate)
                        End If
                    ElseIf intCount <> drTmp.Length Then
                        ' Compares against the last distinct issue date stored in strEndDate. An
                        ' issue on the same day as the previous one goes to the zero-amount branch
                        ' below instead of being pro-rated again.
                        If drTmp(intCount).Item("IssueDate") <> CDate(strEndDate) Then
                            ' Advances the stored date so the next pass compares against this
                            ' issue.
                            strEndDate = formatDate(drTmp(intCount).Item("IssueDate"))

                            ' Selects periods overlapping the span from the previous issue date to
                            ' this one: each ends on or after the previous issue and starts on or
                            ' before this issue, sorted by StartDate.
                            drSelect = dtTmpJoin.Select("EndDate >= #" & formatDate(drTmp(intCount - 1).Item("IssueDate")) & "# AND " & "StartDate <= #" & strEndDate & "#", "StartDate")

                            'LHS: All existing
                            'RHS: only one 'conversion received'
                            For intIndex = 0 To drSelect.Length - 1
                                ' The first overlapping period is cut at the front by the previous
                                ' issue date. If it is also the only period, it is cut at the back
                                ' by this issue date too.
                                If intIndex = 0 Then
                                    intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1
                                    'its the first item
                                    If drSelect.Length - 1 = 0 Then

                                        ' Both ends are counted here. Example: a period from 1 Jan
                                        ' to 31 Mar (90 days), a previous issue on 15 Feb and this
                                        ' issue on 1 Mar give 14 + 1 = 15 days, so a payment of
                                        ' 1000 contributes 1000 * 15 / 90 * -1, about -166.67.
                                        intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(strEndDate)) + 1

                                    Else

                                        ' When more periods follow, the first one runs from the
                                        ' previous issue date through its own EndDate, with both
                                        ' days counted.
                                        intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1

                                    End If

                                    PnLCostOfIssueAmt = PnLCostOfIssueAmt + ((drSelect(intIndex).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)


                                ElseIf intIndex = (drSelect.Length - 1) Then
                                    'the next is the last item
                                    intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1

                                    'find no. of days from start date to input endDate
                                    intDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(strEndDate))

                                    ' The last of several periods counts from its StartDate up to
                                    ' but not including this issue date. Example: a period from 1
                                    ' Apr to 30 Jun (91 days) with the issue on 16 Apr gives
                                    ' intDays = 15, so 15/91 of its payment is counted.
                                    PnLCostOfIssueAmt = PnLCostOfIssueAmt + ((drSelect(intIndex).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)

                                Else
                                    ' Periods lying wholly between the two issue dates count in
                                    ' full.
                                    PnLCostOfIssueAmt = PnLCostOfIssueAmt + (drSelect(intIndex).Item("PaymentAmt") * -1)

                                End If

                            Next

                            lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLCostOfIssueAmt
                            lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                            ' A middle segment's line starts on the previous issue date.
                            strPrevStartDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))


                            ' The end date is chosen as follows: when the day before this issue is
                            ' on or after the year end, that day is used; otherwise the issue date
                            ' itself is used. Example: with a year end of 31 Dec and an issue on 5
                            ' Mar, 4 Mar is before 31 Dec, so the line ends on 5 Mar.
                            If DateAdd("d", -1, drTmp(intCount).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                strPrevEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))
                            Else
                                ' DateAdd with 0 days returns the same date, so this is simply the
                                ' issue date.
                                strPrevEndDate = formatDate(DateAdd("d", 0, drTmp(intCount).Item("IssueDate")))
                            End If

                            ' Name and ShareId come from the first overlapping period of this
                            ' segment, so drSelect must not be empty here.
                            If intYear = 1 Then
                                objDataTable.AddDtReportRow(drSelect(0).Item("SubCatName") & " preference share dividend", _
                                                            formatInteger(PnLCostOfIssueAmt), "", "", "", _
                                                            "PF|" & drSelect(0).Item("ShareId") & "|" & drSelect(0).Item("ShareId"), _
                                                            "True", strPrevStartDate, strPrevEndDate)
                            Else
                                objDataTable.AddDtReportRow(drSelect(0).Item("SubCatName") & " preference share dividend", _
                                                            "", "", formatInteger(PnLCostOfIssueAmt), "", _
                                                            "PF|" & drSelect(0).Item("ShareId") & "|" & drSelect(0).Item("ShareId"), _
                                                            "True", strPrevStartDate, strPrevEndDate)
                            End If


                        Else
                            'all new
                            strPrevStartDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))

                            If DateAdd("d", -1, drTmp(intCount).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                strPrevEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))
                            Else
                                strPrevEndDate = formatDate(DateAdd("d", 0, drTmp(intCount).Item("IssueDate")))
                            End If

                            ' A further issue on an already used date adds nothing, so a zero line
                            ' is written. Name and ShareId come from the first joined row, because
                            ' drSelect was not reselected on this pass.
                            If intYear = 1 Then
                                objDataTable.AddDtReportRow(dtTmpJoin.Rows(0).Item("SubCatName") & " preference share dividend", _
                                                        formatInteger(0), "", "", "", _
                                                        "PF|" & dtTmpJoin.Rows(0).Item("ShareId") & "|" & dtTmpJoin.Rows(0).Item("ShareId"), _
                                                        "True", strPrevStartDate, strPrevEndDate)
                            Else

                                objDataTable.AddDtReportRow(dtTmpJoin.Rows(0).Item("SubCatName") & " preference share dividend", _
                                                            "", "", formatInteger(0), "", _
                                                            "PF|" & dtTmpJoin.Rows(0).Item("ShareId") & "|" & dtTmpJoin.Rows(0).Item("ShareId"), _
                                                            "True", strPrevStartDate, strPrevEndDate)
                            End If
                        End If

                    Else
                        ' Final pass: covers everything after the last issue date.
                        strEndDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))

                        ' The first joined row's TransDate becomes the line's closing date;
                        ' strPrevStartDate is passed as the end of the range in the report call
                        ' below.
                        strPrevStartDate = formatDate(dtTmpJoin.Rows(0).Item("TransDate"))

                        ' Selects periods that end on or after the last issue, with no upper date
                        ' bound, earliest first.
                        drSelect = dtTmpJoin.Select("EndDate >= #" & formatDate(drTmp(intCount - 1).Item("IssueDate")) & "#", "StartDate")

                        For intIndex = 0 To drSelect.Length - 1
                            If intIndex = 0 Then
                                intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intIndex).Item("StartDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1
                                'its the first item
                                If drSelect.Length - 1 = 0 Then

                                    ' A single remaining period is counted from the last issue
                                    ' through its own TransDate, both days included. Example: a
                                    ' last issue on 1 Mar, a TransDate of 31 Mar and a period from
                                    ' 1 Jan to 31 Mar give 30 + 1 = 31 days, so 1000 * 31 / 90 *
                                    ' -1, about -344.44.
                                    intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intIndex).Item("TransDate"))) + 1

                                Else

                                    ' With several periods, the first runs from the last issue
                                    ' through its EndDate, and every later period counts in full.
                                    intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intIndex).Item("EndDate"))) + 1

                                End If

                                PnLCostOfIssueAmt = PnLCostOfIssueAmt + ((drSelect(intIndex).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)

                            Else
                                PnLCostOfIssueAmt = PnLCostOfIssueAmt + (drSelect(intIndex).Item("PaymentAmt") * -1)
                            End If
                        Next

                        lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLCostOfIssueAmt
                        lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                        ' The final segment is the only split line flagged "False". Its range runs
                        ' from the last issue date to the first joined row's TransDate.
                        If intYear = 1 Then
                            objDataTable.AddDtReportRow(dtTmpJoin.Rows(0).Item("SubCatName") & " preference share dividend", _
                                                        formatInteger(PnLCostOfIssueAmt), "", "", "", _
                                                        "PF|" & dtTmpJoin.Rows(0).Item("ShareId") & "|" & dtTmpJoin.Rows(0).Item("ShareId"), _
                                                        "False", strEndDate, strPrevStartDate)
                        Else
                            objDataTable.AddDtReportRow(dtTmpJoin.Rows(0).Item("SubCatName") & " preference share dividend", _
                                                        "", "", formatInteger(PnLCostOfIssueAmt), "", _
                                                         "PF|" & dtTmpJoin.Rows(0).Item("ShareId") & "|" & dtTmpJoin.Rows(0).Item("ShareId"), _
                                                        "False", strEndDate, strPrevStartDate)
                        End If

                    End If

                Next

                ' Conversion and redemption lines are written only when conversion dividend rows
                ' exist. Their rows are loaded by SQL so each transaction's own periods and dates
                ' can be split in the same way as the net dividend.
                If dtblConvDividend.Rows.Count > 0 Then

                    If intYear = 1 Then
                        ' Filter fragment built from the chosen year's IDs; it is placed into both
                        ' halves of the SQL below.
                        strSelect2 = transFilterWithTableNameString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                    Else
                        ' Any intYear other than 1 uses the corresponding-year IDs.
                        strSelect2 = transFilterWithTableNameString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)

                    End If

                    strSQL = ""
                    ' Two passes build a UNION of the statement variants 0 and 1 returned by
                    ' LoadExpensesWhenConvOrRedeemStatement. Each variant is followed directly by
                    ' the condition text, so the returned statement must end where a condition can
                    ' begin. Both halves receive identical conditions.
                    For i As Integer = 0 To 1 Step 1
                        If i = 0 Then
                            strSQL = LoadExpensesWhenConvOrRedeemStatement("PrefShareDiv", i) & _
                                        "SubCategoryID = " & intSubCatId & " AND " & strSelect2 & " AND TransDate <= #" & strYearEndDate & "#"
                        Else
                            ' UNION rather than UNION ALL also merges rows that are identical
                            ' across or within the two halves.
                            strSQL = strSQL & " UNION " & LoadExpensesWhenConvOrRedeemStatement("PrefShareDiv", i) & _
                                           "SubCategoryID = " & intSubCatId & " AND " & strSelect2 & " AND TransDate <= #" & strYearEndDate & "#"

                        End If
                    Next

                    ' Ordering by TransId keeps each transaction's rows next to each other, which
                    ' the change-of-TransId test below relies on to handle each transaction once.
                    dtTmpConv = dtblMain(strSQL & " ORDER BY TransId")

                    ' Visits every row, but acts only on the first row of each TransId run; later
                    ' rows of the same transaction are reached again through the TransId filters
                    ' inside.
                    For intIndex = 0 To dtTmpConv.Rows.Count - 1
                        If lastTransId = 0 Or dtTmpConv.Rows(intIndex).Item("TransId") <> lastTransId Then
                            lastTransId = dtTmpConv.Rows(intIndex).Item("TransId")
                            ' Each transaction starts its own amount from zero.
                            PnLDividendAmt = 0

                            If intYear = 1 Then
                                ' strSelect2 now switches to the plain filter form, which is used
                                ' only in the Compute call for transactions dated before the first
                                ' issue. The SQL built from the earlier value has already run.
                                strSelect2 = transFilterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                            Else
                                strSelect2 = transFilterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                            End If

                            ' A transaction dated on or after the first issue is split into the
                            ' same segments as the net dividend. An earlier one is reported as a
                            ' single whole sum in the Else branch.
                            If dtTmpConv.Rows(intIndex).Item("TransDate") >= drTmp(0).Item("IssueDate") Then

                                ' Uses the same segment passes as before, from 0 to drTmp.Length,
                                ' now restricted to this transaction's rows.
                                For intCount = 0 To drTmp.Length
                                    If intCount = 0 Then

                                        ' Selects rows of this transaction whose period starts on
                                        ' or before the first issue date.
                                        drSelect = dtTmpConv.Select("StartDate <= #" & formatDate(drTmp(intCount).Item("IssueDate")) & "# AND " & _
                                        "TransId = " & lastTransId, "StartDate")


                                        For intRCount = 0 To drSelect.Length - 1
                                            ' Periods ending by the first issue count in full.
                                            ' Others are pro-rated, with the issue day excluded.
                                            If drSelect(intRCount).Item("EndDate") <= drTmp(intCount).Item("IssueDate") Then
                                                PnLDividendAmt = PnLDividendAmt + (drSelect(intRCount).Item("PaymentAmt") * -1)


                                            Else

                                                ' Total days in the period, with both ends counted.
                                                intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1

                                                ' On this pass, drTmp(0) is the same row as
                                                ' drTmp(intCount). Example: a period from 1 Jan to
                                                ' 31 Mar (90 days) with the first issue on 15 Feb
                                                ' gives 45/90 of the payment, negated.
                                                intDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drTmp(0).Item("IssueDate")))

                                                PnLDividendAmt = PnLDividendAmt + ((drSelect(intRCount).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)


                                            End If
                                        Next

                                        lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLDividendAmt
                                        lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                                        ' This reads the current transaction's row, so each
                                        ' transaction takes its own start date.
                                        If dtTmpConv.Rows(intIndex).Item("IssueDate") >= CDate(strYearStartDate) Then
                                            strStartDate = formatDate(dtTmpConv.Rows(intIndex).Item("IssueDate"))
                                        Else
                                            strStartDate = formatDate(strYearStartDate)
                                        End If

                                        ' This segment ends the day before the first issue.
                                        strEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))

                                        ' Any TransType other than "Conversion" is labelled as a
                                        ' redemption. The label carries the transaction date, and
                                        ' the key takes the form PF|ShareId|TransId, so each
                                        ' transaction gets its own line.
                                        If dtTmpConv.Rows(intIndex).Item("TransType") = "Conversion" Then
                                            'from dt we can get conversion ended date
                                            If intYear = 1 Then
                                                objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                        formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                        formatInteger(PnLDividendAmt), "", "", "", _
                                                                                        "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                         "True", strStartDate, strEndDate)
                                            Else
                                                objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                        formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                        "", "", formatInteger(PnLDividendAmt), "", _
                                                                                        "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                         "True", strStartDate, strEndDate)
                                            End If

                                        Else
                                            If intYear = 1 Then
                                                objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                        formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                        formatInteger(PnLDividendAmt), "", "", "", _
                                                                                        "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                         "True", strStartDate, strEndDate)
                                            Else
                                                objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                        formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                        "", "", formatInteger(PnLDividendAmt), "", _
                                                                                         "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                        "True", strStartDate, strEndDate)
                                            End If
                                        End If


                                    Else

                                        ' Cleared for each segment, so each segment line shows
                                        ' only its own share; no total per transaction is kept.
                                        PnLDividendAmt = 0
                                        ' Passes 1 to Length-1 handle the spans between issues;
                                        ' the last pass handles the time after the last issue.
                                        If intCount <> drTmp.Length Then
                                            ' An issue on the same day as the preceding issue row
                                            ' contributes nothing, but a zero line is still
                                            ' written for it.
                                            If drTmp(intCount).Item("IssueDate") = drTmp(intCount - 1).Item("IssueDate") Then
                                                'previous start date
                                                strPrevStartDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))

                                                If DateAdd("d", -1, drTmp(intCount).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                                    strPrevEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))
                                                Else
                                                    strPrevEndDate = formatDate(DateAdd("d", 0, drTmp(intCount).Item("IssueDate")))
                                                End If

                                                If dtTmpConv.Rows(intIndex).Item("TransType") = "Conversion" Then
                                                    'from dt we can get conversion ended date
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                formatInteger(PnLDividendAmt), "", "", "", _
                                                                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                 "True", strPrevStartDate, strPrevEndDate)
                                                    Else
                                                        ' Both year branches write zero: year 1 through the
                                                        ' just-cleared PnLDividendAmt, and the other year
                                                        ' through a literal 0.
                                                        objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                "", "", formatInteger(0), "", _
                                                                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                 "True", strPrevStartDate, strPrevEndDate)
                                                    End If
                                                Else
                                                    If intYear = 1 Then
                                                        objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                formatInteger(PnLDividendAmt), "", "", "", _
                                                                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                 "True", strPrevStartDate, strPrevEndDate)
                                                    Else
                                                        objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                "", "", formatInteger(0), "", _
                                                                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                 "True", strPrevStartDate, strPrevEndDate)
                                                    End If
                                                End If

                                            Else
                                                ' The segment is counted only when the transaction
                                                ' is dated on or after this issue. Otherwise nothing
                                                ' is written for the segment and the loop moves to
                                                ' the next pass.
                                                If dtTmpConv.Rows(intIndex).Item("TransDate") >= drTmp(intCount).Item("IssueDate") Then

                                                    ' Selects rows of this transaction whose periods
                                                    ' overlap the span from the previous issue to this
                                                    ' one, earliest first.
                                                    drSelect = dtTmpConv.Select("EndDate >= #" & formatDate(drTmp(intCount - 1).Item("IssueDate")) & "# AND " & _
                                    "StartDate <= #" & formatDate(drTmp(intCount).Item("IssueDate")) & "# AND " & _
                                      "TransId = " & lastTransId, "StartDate")

                                                    For intRCount = 0 To drSelect.Length - 1

                                                        If intRCount = 0 Then
                                                            intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1


                                                            ' Follows the same pro-rating rules as the
                                                            ' net-dividend middle segments. The first period
                                                            ' counts from the previous issue inclusive, the last
                                                            ' counts up to this issue exclusive, and those in
                                                            ' between count in full.
                                                            If drSelect.Length - 1 = 0 Then


                                                                ' A single period runs from the previous issue
                                                                ' through this issue, both days counted; for
                                                                ' example, 15 Feb to 1 Mar gives 15 days.
                                                                intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drTmp(intCount).Item("IssueDate"))) + 1


                                                            Else

                                                                intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1

                                                            End If

                                                            PnLDividendAmt = PnLDividendAmt + ((drSelect(intRCount).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)

                                                        ElseIf intRCount = drSelect.Length - 1 Then

                                                            intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1

                                                            ' Counts days from the last period's StartDate to
                                                            ' this issue, excluding the issue day itself.
                                                            intDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drTmp(intCount).Item("IssueDate")))

                                                            PnLDividendAmt = PnLDividendAmt + ((drSelect(intRCount).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)

                                                        Else
                                                            PnLDividendAmt = PnLDividendAmt + (drSelect(intRCount).Item("PaymentAmt") * -1)
                                                        End If
                                                    Next

                                                    lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLDividendAmt
                                                    lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                                                    ' The segment line runs from the previous issue date
                                                    ' to an end date chosen by the same year-end rule
                                                    ' used for the net dividend.
                                                    strPrevStartDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))

                                                    If DateAdd("d", -1, drTmp(intCount).Item("IssueDate")) >= CDate(strYearEndDate) Then
                                                        strPrevEndDate = formatDate(DateAdd("d", -1, drTmp(intCount).Item("IssueDate")))
                                                    Else
                                                        strPrevEndDate = formatDate(DateAdd("d", 0, drTmp(intCount).Item("IssueDate")))
                                                    End If

                                                    If dtTmpConv.Rows(intIndex).Item("TransType") = "Conversion" Then
                                                        'from dt we can get conversion ended date
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                                    formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                    formatInteger(PnLDividendAmt), "", "", "", _
                                                                                                     "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                     "True", strPrevStartDate, strPrevEndDate)
                                                        Else
                                                            objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                                    formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                    "", "", formatInteger(PnLDividendAmt), "", _
                                                                                                     "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                      "True", strPrevStartDate, strPrevEndDate)
                                                        End If
                                                    Else
                                                        If intYear = 1 Then
                                                            objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                                    formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                    formatInteger(PnLDividendAmt), "", "", "", _
                                                                                                     "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                     "True", strPrevStartDate, strPrevEndDate)
                                                        Else
                                                            objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                                    formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                                    "", "", formatInteger(PnLDividendAmt), "", _
                                                                                                     "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                                      "True", strPrevStartDate, strPrevEndDate)
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        Else
                                            'at last item
                                            'previous start date
                                            strPrevStartDate = formatDate(drTmp(intCount - 1).Item("IssueDate"))

                                            ' Final pass for the transaction: the line runs from
                                            ' the last issue date to this transaction's TransDate.
                                            strStartDate = formatDate(dtTmpConv.Rows(intIndex).Item("TransDate"))


                                            ' Selects all rows of this transaction whose period
                                            ' ends on or after the last issue, with no upper date
                                            ' bound.
                                            drSelect = dtTmpConv.Select("EndDate >= #" & formatDate(drTmp(intCount - 1).Item("IssueDate")) & "# AND " & _
                                              "TransId = " & lastTransId, "StartDate")

                                            For intRCount = 0 To drSelect.Length - 1
                                                If intRCount = 0 Then
                                                    intTotalDays = DateDiff(DateInterval.Day, CDate(drSelect(intRCount).Item("StartDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1
                                                    If drSelect.Length - 1 = 0 Then

                                                        ' A single period counts from the last issue through
                                                        ' its TransDate, both days included. With several
                                                        ' periods, the first counts from the last issue
                                                        ' through its EndDate and the rest count in full.
                                                        intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intRCount).Item("TransDate"))) + 1


                                                    Else

                                                        intDays = DateDiff(DateInterval.Day, CDate(drTmp(intCount - 1).Item("IssueDate")), CDate(drSelect(intRCount).Item("EndDate"))) + 1

                                                    End If

                                                    PnLDividendAmt = PnLDividendAmt + ((drSelect(intRCount).Item("PaymentAmt") * (intDays / intTotalDays)) * -1)

                                                Else

                                                    PnLDividendAmt = PnLDividendAmt + (drSelect(intRCount).Item("PaymentAmt") * -1)

                                                End If
                                            Next

                                            lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLDividendAmt
                                            lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                                            ' Year 1 lines show the range from the last issue to
                                            ' the TransDate and carry the flag "False". Lines for
                                            ' the other year carry empty dates.
                                            If dtTmpConv.Rows(intIndex).Item("TransType") = "Conversion" Then
                                                'from dt we can get conversion ended date
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                            formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                             formatInteger(PnLDividendAmt), "", "", "", _
                                                                                             "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                             "False", strPrevStartDate, strStartDate)
                                                Else
                                                    objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                            formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                             "", "", formatInteger(PnLDividendAmt), "", _
                                                                                             "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                             "False", "", "")
                                                End If
                                            Else
                                                If intYear = 1 Then
                                                    objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                            formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                             formatInteger(PnLDividendAmt), "", "", "", _
                                                                                             "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                             "False", strPrevStartDate, strStartDate)
                                                Else
                                                    objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                            formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                             "", "", formatInteger(PnLDividendAmt), "", _
                                                                                             "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                             "False", "", "")
                                                End If
                                            End If

                                        End If

                                    End If

                                Next

                            Else

                                ' A transaction dated before the first issue is reported as the
                                ' whole sum of its rows up to year end, negated. An empty match
                                ' gives DBNull, which cannot be multiplied by -1, and that
                                ' failure, like any other here, leaves 0.
                                Try
                                    PnLDividendAmt = dtTmpConv.Compute(strAmtCol, "SubCatId = " & intSubCatId & " AND " & _
                                                     strSelect2 & " AND TransDate <= #" & strYearEndDate & "# AND TransId = " & lastTransId) * -1
                                Catch ex As Exception
                                    PnLDividendAmt = 0
                                End Try

                                ' Added to the basic total like every other transaction amount.
                                lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLDividendAmt
                                lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                                If dtTmpConv.Rows(intIndex).Item("TransType") = "Conversion" Then
                                    'from dt we can get conversion ended date
                                    If intYear = 1 Then
                                        ' The year 1 key reads TransId from the current row, while
                                        ' the other branch uses lastTransId. Both hold the same
                                        ' value, because lastTransId was just set from this row.
                                        objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                 formatInteger(PnLDividendAmt), "", "", "", _
                                                                                 "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtTmpConv.Rows(intIndex).Item("TransId"), _
                                                                                 "False", "", "")

                                    Else
                                        objDataTable.AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                 "", "", formatInteger(PnLDividendAmt), "", _
                                                                                 "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                 "False", "", "")
                                    End If

                                Else
                                    If intYear = 1 Then
                                        objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                 formatInteger(PnLDividendAmt), "", "", "", _
                                                                                 "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtTmpConv.Rows(intIndex).Item("TransId"), _
                                                                                 "False", "", "")
                                    Else
                                        objDataTable.AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                                                formatDate(dtTmpConv.Rows(intIndex).Item("TransDate")), _
                                                                                 "", "", formatInteger(PnLDividendAmt), "", _
                                                                                 "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & lastTransId, _
                                                                                 "False", "", "")
                                    End If
                                End If

                            End If

                        End If
                    Next
                End If

            Else

                ' No issue falls in the window, so whole-year sums are used without any split by
                ' days.
                If intYear = 1 Then
                    ' Filter for this sub-category and the chosen year's IDs, used against both
                    ' dtblDividend and dtblConvDividend.
                    strSelect2 = transFilterWithSubIDString(intSubCatId, lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                Else
                    strSelect2 = transFilterWithSubIDString(intSubCatId, lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                End If

                Try
                    ' Total dividend for the year, negated. DBNull from an empty match cannot be
                    ' multiplied, so the handler sets 0. If Compute fails for any other reason, it
                    ' is called again inside the handler, and that second failure leaves the
                    ' method.
                    PnLCostOfIssueAmt = dtblDividend.Compute(strAmtCol, strSelect2) * -1
                Catch ex As Exception
                    If IsDBNull(dtblDividend.Compute(strAmtCol, strSelect2)) Then
                        Console.WriteLine(ex.ToString)
                        PnLCostOfIssueAmt = 0
                    End If
                End Try

                Try
                    ' Conversion payments for the same filter up to year end. They are kept
                    ' positive, so adding them removes the converted part from the dividend line.
                    CRNetPnLTXAmt = dtblConvDividend.Compute(strAmtCol, strSelect2 & " AND TransDate <= #" & strYearEndDate & "#")
                Catch ex As Exception
                    ' Handled the same way as above: DBNull gives 0, and any other failure recurs
                    ' inside the handler.
                    If IsDBNull(dtblConvDividend.Compute(strAmtCol, strSelect2 & " AND TransDate <= #" & strYearEndDate & "#")) Then
                        Console.WriteLine(ex.ToString)
                        CRNetPnLTXAmt = 0
                    End If
                End Try

                ' Example: dividends of 1000 and conversion payments of 300 give -1000 + 300 =
                ' -700 for the dividend line.
                PnLCostOfIssueAmt = PnLCostOfIssueAmt + CRNetPnLTXAmt

                ' One entry per conversion or redemption transaction is collected into dtbltmp, so
                ' each can get its own report line.
                If dtblConvDividend.Rows.Count > 0 Then
                    ' Replaces the empty table with one that has just the four columns the report
                    ' lines read.
                    dtbltmp = New DataTable
                    With dtbltmp.Columns
                        .Add("PaymentAmt", GetType(Decimal))
                        .Add("TransId", GetType(Decimal))
                        .Add("TransDate", GetType(DateTime))
                        .Add("TransType", GetType(String))
                    End With

                    ' Uses the same filter and year-end bound as the conversion total above, so
                    ' for rows with a TransId the entries split that total by transaction.
                    drSelect = dtblConvDividend.Select(strSelect2 & " AND TransDate <= #" & strYearEndDate & "#", "TransId")

                    For intIndex = 0 To drSelect.Length - 1
                        ' A new entry starts only when TransId differs from the previous row's.
                        ' The Select result is sorted by TransId, so rows of one transaction
                        ' are adjacent.
                        If lastConvTransId = 0 Or drSelect(intIndex).Item("TransId") <> lastConvTransId Then
                            lastConvTransId = drSelect(intIndex).Item("TransId")
                            ' Restricts the same filter to the one transaction.
                            strSelect = strSelect2 & " AND TransDate <= #" & strYearEndDate & "# AND TransId = " & lastConvTransId

                            Try
                                PnLDividendAmt = dtblConvDividend.Compute(strAmtCol, strSelect)
                            Catch ex As Exception
                                ' An empty match records 0 for the transaction.
                                PnLDividendAmt = 0
                            End Try

                            With dtbltmp
                                ' Adds an empty row and then fills the new last row, so entries
                                ' stay in TransId order.
                                .Rows.Add()
                                With .Rows(.Rows.Count - 1)
                                    ' Stored negated, like the dividend line. If the 300 of
                                    ' conversions in the example were split as 200 and 100 across
                                    ' two transactions, the entries would be -200 and -100.
                                    .Item("PaymentAmt") = 0 - PnLDividendAmt
                                    .Item("TransId") = lastConvTransId
                                    ' Date and type are taken from the first row of the
                                    ' transaction in TransId order.
                                    .Item("TransDate") = drSelect(intIndex).Item("TransDate")
                                    .Item("TransType") = drSelect(intIndex).Item("TransType")
                                End With
                            End With
                        End If
                    Next
                End If

                ' The basic total gets the net dividend line plus every transaction entry. In the
                ' example that is -700 - 200 - 100 = -1000, the full dividend.
                lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + PnLCostOfIssueAmt

                With dtbltmp
                    ' Adds each transaction entry; an empty dtbltmp adds nothing.
                    For intIndex = 0 To .Rows.Count - 1
                        lRptPnL.CRNetPnLConBas = lRptPnL.CRNetPnLConBas + .Rows(intIndex).Item("PaymentAmt")
                    Next
                End With

                lRptPnL.CRNetPnLConDil = lRptPnL.CRNetPnLConDil + 0

                With objDataTable
                    ' Year 1 fills the first amount column and other years the third. The
                    ' share-level line comes first, followed by one line per transaction in
                    ' dtbltmp order.
                    If intYear = 1 Then
                        .AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share dividend", _
                                        formatInteger(PnLCostOfIssueAmt), "", "", "", _
                                        "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), _
                                        "False", "", "")

                        For intIndex = 0 To dtbltmp.Rows.Count - 1
                            ' TransType decides between conversion and redemption wording. All of
                            ' these lines carry the flag "False" and empty dates.
                            If dtbltmp.Rows(intIndex).Item("TransType") = "Conversion" Then
                                .AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                formatDate(dtbltmp.Rows(intIndex).Item("TransDate")), _
                                                formatInteger(dtbltmp.Rows(intIndex).Item("PaymentAmt")), "", "", "", _
                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtbltmp.Rows(intIndex).Item("TransId"), _
                                                "False", "", "")
                            Else
                                .AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                formatDate(dtbltmp.Rows(intIndex).Item("TransDate")), _
                                                formatInteger(dtbltmp.Rows(intIndex).Item("PaymentAmt")), "", "", "", _
                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtbltmp.Rows(intIndex).Item("TransId"), _
                                                "False", "", "")
                            End If
                        Next
                    Else
                        .AddDtReportRow(dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share dividend", _
                                        "", "", formatInteger(PnLCostOfIssueAmt), "", _
                                        "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtblDividend.Rows(intRowIndex).Item("ShareId"), _
                                        "False", "", "")

                        ' Writes the same lines as for year 1, but with the amount in the third
                        ' column.
                        For intIndex = 0 To dtbltmp.Rows.Count - 1
                            If dtbltmp.Rows(intIndex).Item("TransType") = "Conversion" Then
                                .AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that converted on " & _
                                                formatDate(dtbltmp.Rows(intIndex).Item("TransDate")), _
                                                "", "", formatInteger(dtbltmp.Rows(intIndex).Item("PaymentAmt")), "", _
                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtbltmp.Rows(intIndex).Item("TransId"), _
                                                "False", "", "")
                            Else
                                .AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(intRowIndex).Item("SubCatName") & " preference share that redeemed on " & _
                                                formatDate(dtbltmp.Rows(intIndex).Item("TransDate")), _
                                                "", "", formatInteger(dtbltmp.Rows(intIndex).Item("PaymentAmt")), "", _
                                                "PF|" & dtblDividend.Rows(intRowIndex).Item("ShareId") & "|" & dtbltmp.Rows(intIndex).Item("TransId"), _
                                                "False", "", "")
                            End If
                        Next
                    End If
                End With

            End If

        End With


        ' The Integer values are converted to strings on assignment; callers receive SubCatId,
        ' then YearId.
        arrStr(0) = intSubCatId
        arrStr(1) = intYearId

        Return arrStr
    End Function

End Class
