' Builds one Jet SQL query, selected by payment type and report settings, and returns its result
' as a DataTable of positive payment amounts. The strType argument picks the payment table:
' DivPaymentPSMonthly joined to PrefShare, or DivPaymentLSMonthly or DivPaymentDisLSMonthly joined
' to LoanStock. The lRptParam fields pick the period filter and whether a second, UNIONed segment
' for the corresponding period is added. Every branch returns the same twelve columns in the same
' order, so callers can read PaymentAmt, ShareId, SubCatName, TransDate, SubCatId, YearId and the
' period columns the same way for any type. The method reads lRptParam and changes none of it, so
' those fields must be filled in before it is called.
Imports TELDEVIA.Utils
Imports System.Data.OleDb
Imports FinEPS.clsLibrary
Partial Public Class clsPnlCalculateExpensesWithRI

    ''' <summary>
    ''' Builds the SQL text in a three-level Select Case (payment type, then ReportMode, then record
    ''' type or YearsInReport) and runs it once through dtblMain. Every branch repeats one template
    ''' and changes only the table names, the HAVING period filter and the ORDER BY. A change to the
    ''' column list or joins in one branch must be made in every branch so the result shape stays
    ''' the same for callers.
    ''' </summary>
    Private Function loadExpenses(ByVal strType As String) As DataTable
        ' Starts empty because most branches append with += and two-segment branches append twice.
        ' If strType or ReportMode matches none of the cases, nothing is appended and this value
        ' is passed to dtblMain as it is.
        Dim strSQL As String = ""

        ' Both year-end dates are formatted once and placed between # marks, which Jet SQL reads
        ' as date literal delimiters. formatDate must therefore produce text that Jet accepts as a
        ' date. The current year-end caps TransDate in the first segment of every query.
        Dim strCYearEndDate As String = formatDate(lRptParam.CurrentYearEndDate)
        ' The corresponding year-end is used only in the UNIONed second segments, where it caps
        ' TransDate the same way the current year-end does in the first segment.
        Dim strCoYearEndDate As String = formatDate(lRptParam.CorrespondYearEndDate)

        ' Three literal payment types have branches. Each uses its own payment table and key
        ' column (PrefShareId or LSId) and gives it the alias ShareId, so the result columns match
        ' across types.
        Select Case strType
            ' Preference share branch: rows come from DivPaymentPSMonthly, with share details from
            ' PrefShare matched on PrefShareId and subcategory details matched through
            ' PrefShare.SubCategoryID.
            Case "PrefShareDiv"
                ' ReportMode picks the period filter: YearToDate caps by year plus a period bound,
                ' Yearly takes a whole year, Quarterly one quarter and Monthly one month.
                Select Case lRptParam.ReportMode
                    ' Year-to-date filters on two values: YearId must equal a year-to-date id, and
                    ' a month or quarter id must not exceed CurrentYearId or CorrespondYearId.
                    Case "YearToDate"
                        ' PnLRecordType is converted with CShort so it can be matched against the
                        ' enuRecType members. In this payment type only Adj and Edit have
                        ' branches, so any other record type adds no SQL here.
                        Select Case CShort(lRptParam.PnLRecordType)
                            ' For Adj the period bound is on MonthID, so the query covers every
                            ' month of the chosen year up to and including month id CurrentYearId.
                            Case enuRecType.Adj 'Year To Date Report
                                ' Above one year, a second segment for the corresponding period is
                                ' UNIONed on. Exactly one year gives a single segment. Any smaller
                                ' value matches neither test in this payment type and appends
                                ' nothing.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current segment. Grouping includes DividentAmt, so Sum only
                                    ' merges rows that agree on every grouped column: two rows of
                                    ' 100 for the same share and month give one row with
                                    ' PaymentAmt 200, while 100 and 50 give two rows. HAVING drops
                                    ' amounts that are zero, negative or Null. For example,
                                    ' CurrentYearToDateID 4 with CurrentYearId 40 keeps year 4
                                    ' rows with MonthID up to 40.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthID <= " & lRptParam.CurrentYearId

                                    ' UNION combines the segments and removes rows that are
                                    ' identical in both. Because each segment caps TransDate at a
                                    ' different year-end, the rows rarely collide. The ORDER BY at
                                    ' the end sorts the whole union by the SubCatId alias, then
                                    ' YearId from highest to lowest, then StartDate. Both segments
                                    ' must keep the same column count and order.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND MonthID <= " & lRptParam.CorrespondYearId & _
                                              " ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, " & _
                                              "StartDate"
                                ElseIf lRptParam.YearsInReport = 1 Then 'One Year
                                    ' Single-year variant of the current segment with the same
                                    ' filters. Its ORDER BY names the SubCategoryID column
                                    ' directly instead of the SubCatId alias, which gives the same
                                    ' order because the alias selects that column.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthID <= " & lRptParam.CurrentYearId & _
                                              " ORDER BY SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId DESC, StartDate"
                                End If
                            ' Edit compares the same CurrentYearId bound against QuarterID instead
                            ' of MonthID. For example, CurrentYearToDateID 4 and CurrentYearId 12
                            ' keep year 4 rows whose QuarterID is 12 or less.
                            Case enuRecType.Edit 'Quater To Date Report
                                ' Same year-count rule as the Adj branch: above one gives two
                                ' segments, exactly one gives one, and anything else appends
                                ' nothing.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current quarter-bounded segment. TransDate is ExpiryDate
                                    ' unless ExpiryDate is later than the current year-end, in
                                    ' which case it is the year-end. A Null ExpiryDate makes the
                                    ' comparison Null, so IIf returns ExpiryDate itself (Null).
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentPSMonthly.QuarterID <= " & lRptParam.CurrentYearId

                                    ' Corresponding segment, bounded by CorrespondYearToDateID and
                                    ' QuarterID up to CorrespondYearId. It uses the corresponding
                                    ' year-end in the IIf, and the ORDER BY at its end sorts both
                                    ' segments together.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND DivPaymentPSMonthly.QuarterID <= " & lRptParam.CorrespondYearId & _
                                              " " & "ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, StartDate"
                                ElseIf lRptParam.YearsInReport = 1 Then
                                    ' Single-year quarter-bounded query. Only the current
                                    ' parameters and the current year-end are used, so the
                                    ' corresponding fields of lRptParam have no effect here.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                              "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                              "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentPSMonthly.MonthId " & _
                                              "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                              "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentPSMonthly.QuarterID <= " & lRptParam.CurrentYearId & _
                                              " " & "ORDER BY SubCategoryID, DivPaymentPSMonthly.YearId DESC, StartDate"
                                End If
                        End Select
                    ' Yearly filters on YearId = CurrentYearId with no month or quarter cap, so
                    ' every month stored under that year id is included. The year-to-date ids are
                    ' not read in this mode.
                    Case "Yearly"
                        ' Two segments above one year. Any other value, including zero or
                        ' negative, takes the single-segment Else path here, unlike the YearToDate
                        ' branch above.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current-year segment: positive amounts with YearId equal to
                            ' CurrentYearId. The PeriodMonth INNER JOIN drops payment rows whose
                            ' MonthId has no PeriodMonth row, while the LEFT JOINs keep rows even
                            ' when no share or subcategory matches.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearId

                            ' Corresponding-year segment with YearId = CorrespondYearId and
                            ' TransDate capped at the corresponding year-end. Sorting by YearId
                            ' DESC lists the higher year id's rows first within each subcategory.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & Me.lRptParam.CorrespondYearId & _
                                      " " & "ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, StartDate"
                        ElseIf lRptParam.YearsInReport = 1 Then
                            ' One-year yearly query. Ordering by subcategory, then year, then
                            ' StartDate keeps each subcategory's rows together in period order for
                            ' the caller.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.YearId = " & lRptParam.CurrentYearId & _
                                      " " & "ORDER BY SubCategoryID, DivPaymentPSMonthly.YearId DESC, StartDate"
                        End If
                    ' Quarterly has two forms. For Adj it looks up the first and last PeriodMonth
                    ' ids of the quarter and filters by a MonthId range. Otherwise it filters on
                    ' the payment table's QuarterId directly.
                    Case "Quarterly"
                        ' The record type is compared directly here, without the CShort conversion
                        ' used in the YearToDate branch.
                        If lRptParam.PnLRecordType = enuRecType.Adj Then 'Qtr To Date Report
                            ' Above one year, both the current and the corresponding quarter
                            ' ranges are looked up. Otherwise only the current range is needed.
                            If lRptParam.YearsInReport > 1 Then
                                ' Lowest PeriodMonth Id in the quarter whose id is CurrentYearId.
                                ' It becomes the lower end of the BETWEEN range.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Highest PeriodMonth Id in that quarter. For example, a quarter
                                ' holding month ids 7, 8 and 9 gives the range 7 to 9. The range
                                ' is inclusive, so it assumes the quarter's month ids are
                                ' contiguous.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Same lookup for the corresponding quarter. These four lookups
                                ' run as separate queries before the main query is sent.
                                Dim intCoStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                                ' Upper end of the corresponding quarter's month range, used in
                                ' the second segment's BETWEEN.
                                Dim intCoEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)

                                ' Assigned with = rather than appended. strSQL is still empty at
                                ' this point, so the result is the same as +=. The filter is
                                ' MonthId BETWEEN the two looked-up ids rather than a QuarterId
                                ' match.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                         "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                         "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentPSMonthly.MonthId " & _
                                         "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                         "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                         "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId BETWEEN " & intCurStart & " AND " & intCurEnd

                                ' Corresponding segment using intCoStart and intCoEnd. The UNION
                                ' keyword is written inside the string here, so it needs the
                                ' leading space to stay separate from the first segment's last
                                ' number.
                                strSQL += " UNION SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                          "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                          "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentPSMonthly.MonthId " & _
                                         "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                         "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                         "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId BETWEEN " & intCoStart & " AND " & intCoEnd & _
                                          " ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, StartDate"
                            Else
                                ' Single-year path, used whenever YearsInReport is not above one.
                                ' Only the current quarter's bounds are looked up.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Upper end of the current quarter's month range for the
                                ' single-segment query.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)

                                ' One-segment month-range query. BETWEEN includes both ends, so
                                ' payments on the first and last month ids of the quarter are
                                ' counted.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                         "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                         "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentPSMonthly.MonthId " & _
                                         "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                         "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                         "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId BETWEEN " & intCurStart & " AND " & intCurEnd & _
                                         " ORDER BY SubCategoryID, DivPaymentPSMonthly.YearId DESC, StartDate"
                            End If
                        Else
                            ' Non-Adj quarterly path: the quarter is matched through the payment
                            ' table's own QuarterId column, with no PeriodMonth lookups.
                            If lRptParam.YearsInReport > 1 Then
                                ' Current segment filtered on DivPaymentPSMonthly.QuarterId =
                                ' CurrentYearId. Here CurrentYearId holds a quarter id, not a year
                                ' id.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                          "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                          "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentPSMonthly.MonthId " & _
                                          "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                          "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.QuarterId = " & lRptParam.CurrentYearId

                                ' Corresponding quarter segment filtered on QuarterId =
                                ' CorrespondYearId, followed by the ORDER BY for the whole union.
                                strSQL += " UNION " & _
                                          "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                          "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                          "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentPSMonthly.MonthId " & _
                                          "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                          "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.QuarterId = " & Me.lRptParam.CorrespondYearId & _
                                          " " & "ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, StartDate"
                            Else
                                ' Single-quarter query. The QuarterId column is qualified with the
                                ' payment table name because it appears in more than one joined
                                ' table.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                          "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                          "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentPSMonthly.MonthId " & _
                                          "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                          "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.QuarterId = " & lRptParam.CurrentYearId & _
                                          " " & "ORDER BY SubCategoryID, DivPaymentPSMonthly.YearId DESC, StartDate"
                            End If
                        End If
                    ' Monthly takes exactly one month: MonthId equals CurrentYearId, plus
                    ' CorrespondYearId for the second segment.
                    Case "Monthly"
                        ' Two segments above one year, otherwise one.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current-month segment. For example, CurrentYearId 37 keeps positive
                            ' payments whose MonthId is 37, one row per distinct grouped
                            ' combination.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId = " & lRptParam.CurrentYearId

                            ' Corresponding-month segment using CorrespondYearId and the
                            ' corresponding year-end for TransDate. Together the two segments give
                            ' the chosen month and its comparison month.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId = " & Me.lRptParam.CorrespondYearId & _
                                      " " & "ORDER BY SubCatId, DivPaymentPSMonthly.YearId DESC, StartDate"
                        Else
                            ' One-month query with the same column set, sorted by SubCategoryID,
                            ' YearId descending and StartDate.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, PrefShareId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentPSMonthly.YearId, " & _
                                      "DivPaymentPSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentPSMonthly LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                                      "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentPSMonthly.MonthId " & _
                                      "GROUP BY PrefShareId, Name, IssueDate, ExpiryDate, SubCategoryID, " & _
                                      "DivPaymentPSMonthly.YearId, DivPaymentPSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentPSMonthly.MonthId = " & lRptParam.CurrentYearId & _
                                      " " & "ORDER BY SubCategoryID, DivPaymentPSMonthly.YearId DESC, StartDate"
                        End If
                End Select
            ' Loan stock interest branch: rows come from DivPaymentLSMonthly, with details from
            ' LoanStock matched on LSId. LSId is aliased to ShareId so the columns match the
            ' preference share branch. Its GROUP BY lists the same columns in a different order,
            ' which gives the same grouping.
            Case "LoanStockInt"
                ' Same four ReportMode values and the same filters as the preference share branch,
                ' applied to the loan stock payment table.
                Select Case lRptParam.ReportMode
                    ' Year-to-date for loan stock interest: YearId equals a year-to-date id, with
                    ' a MonthId or QuarterID upper bound chosen by record type.
                    Case "YearToDate"
                        ' Adj bounds by MonthId. The Case Else below handles every other record
                        ' type, so this branch always produces SQL, unlike the preference share
                        ' branch, which only handles Edit.
                        Select Case CShort(lRptParam.PnLRecordType)
                            ' Adj keeps months of the year-to-date id up to and including month
                            ' CurrentYearId.
                            Case enuRecType.Adj 'Year To Date Report
                                ' Above one year gives two segments. The Else covers every other
                                ' value, including zero.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current segment. For example, CurrentYearToDateID 3 and
                                    ' CurrentYearId 30 keep rows of year 3 with MonthId 30 or less
                                    ' and DividentAmt above zero.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CurrentYearId

                                    ' Corresponding segment bounded by CorrespondYearToDateID and
                                    ' MonthId up to CorrespondYearId. The ORDER BY at its end
                                    ' sorts both segments by SubCatId, YearId descending and
                                    ' StartDate.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CorrespondYearId & _
                                              " ORDER BY SubCatId, " & _
                                              "DivPaymentLSMonthly.YearId DESC , StartDate"
                                Else
                                    ' Single-segment month-bounded query, sorted on the
                                    ' SubCategoryID column rather than its alias.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CurrentYearId & _
                                              " ORDER BY SubCategoryID, " & _
                                              "DivPaymentLSMonthly.YearId DESC , StartDate"
                                End If
                            ' Every record type other than Adj lands here and is bounded by
                            ' QuarterID.
                            Case Else 'Quater To Date Report
                                ' Same year-count split: above one year gives two segments,
                                ' anything else one.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current segment: year-to-date id plus QuarterID up to
                                    ' CurrentYearId. For example, 3 and 10 keep year 3 rows with
                                    ' QuarterID 10 or less.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentLSMonthly.QuarterID <= " & lRptParam.CurrentYearId

                                    ' Corresponding segment with the same quarter bound applied to
                                    ' CorrespondYearId. It is joined to the first with UNION,
                                    ' which also removes exact duplicate rows.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND DivPaymentLSMonthly.QuarterID <= " & lRptParam.CorrespondYearId & _
                                              " " & "ORDER BY SubCatId, DivPaymentLSMonthly.YearId DESC , StartDate"
                                Else
                                    ' Single-segment quarter-bounded query for loan stock
                                    ' interest.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                              "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                              "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                              "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentLSMonthly.QuarterID <= " & lRptParam.CurrentYearId & _
                                              " " & "ORDER BY SubCategoryID, DivPaymentLSMonthly.YearId DESC , StartDate"
                                End If
                        End Select
                    ' Yearly for loan stock interest: the whole year given by CurrentYearId, with
                    ' no cap within the year.
                    Case "Yearly"
                        ' Two segments above one year, otherwise one.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current-year segment. TransDate example: ExpiryDate after the
                            ' current year-end gives the year-end, and an earlier ExpiryDate is
                            ' returned unchanged.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearId

                            ' Corresponding-year segment filtered on YearId = CorrespondYearId,
                            ' with the ORDER BY for the union appended.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & Me.lRptParam.CorrespondYearId & _
                                      " " & "ORDER BY SubCatId, DivPaymentLSMonthly.YearId DESC , StartDate"
                        Else
                            ' One-year query for loan stock interest.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.YearId = " & lRptParam.CurrentYearId & _
                                      " " & "ORDER BY SubCategoryID, DivPaymentLSMonthly.YearId DESC , StartDate"
                        End If
                    ' Quarterly for loan stock interest. Adj uses looked-up month id ranges, and
                    ' other record types match QuarterId.
                    Case "Quarterly"
                        ' The Adj test is made without CShort, as in the preference share
                        ' quarterly branch.
                        If lRptParam.PnLRecordType = enuRecType.Adj Then 'Qtr To Date Report
                            ' Four PeriodMonth lookups are needed above one year, two otherwise.
                            If lRptParam.YearsInReport > 1 Then
                                ' First month id of the current quarter, taken as the minimum
                                ' PeriodMonth Id with QuarterId equal to CurrentYearId.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Last month id of the current quarter. The two ids define an
                                ' inclusive MonthId range.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' First month id of the corresponding quarter.
                                Dim intCoStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                                ' Last month id of the corresponding quarter.
                                Dim intCoEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)

                                ' Current quarter by month range. MonthId is unqualified here,
                                ' while the preference share version qualifies it with the table
                                ' name. It is assigned rather than appended, and strSQL is empty
                                ' beforehand.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                         "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                         "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentLSMonthly.MonthId " & _
                                         "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                         "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                         "EndDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCurStart & " AND " & intCurEnd

                                ' Corresponding quarter by month range, sharing the ORDER BY at
                                ' its end with the first segment.
                                strSQL += " UNION SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                          "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                          "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCoStart & " AND " & intCoEnd & _
                                          " ORDER BY SubCatId, DivPaymentLSMonthly.YearId DESC , StartDate"
                            Else
                                ' Single-year path: only the current quarter's bounds are fetched.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Upper end of the current quarter's range.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)

                                ' One-segment month-range query. For example, bounds 4 and 6 keep
                                ' MonthId 4, 5 and 6.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                         "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                         "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentLSMonthly.MonthId " & _
                                         "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                         "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                         "EndDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCurStart & " AND " & intCurEnd & _
                                         " ORDER BY SubCategoryID, DivPaymentLSMonthly.YearId DESC , StartDate"
                            End If
                        Else
                            ' Non-Adj quarterly: filters on DivPaymentLSMonthly.QuarterId with no
                            ' PeriodMonth lookups.
                            If lRptParam.YearsInReport > 1 Then
                                ' Current segment with QuarterId equal to CurrentYearId.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                          "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                          "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.QuarterId = " & lRptParam.CurrentYearId

                                ' Corresponding segment with QuarterId equal to CorrespondYearId.
                                ' The ORDER BY follows it and applies to both.
                                strSQL += " UNION " & _
                                          "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                          "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                          "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.QuarterId = " & Me.lRptParam.CorrespondYearId & _
                                          " " & "ORDER BY SubCatId, DivPaymentLSMonthly.YearId DESC , StartDate"
                            Else
                                ' Single-quarter query for loan stock interest.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                          "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                          "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                          "EndDate HAVING DividentAmt > 0 AND DivPaymentLSMonthly.QuarterId = " & lRptParam.CurrentYearId & _
                                          " " & "ORDER BY SubCategoryID, DivPaymentLSMonthly.YearId DESC , StartDate"
                            End If
                        End If
                    ' Monthly for loan stock interest: one month per segment, matched by MonthId.
                    Case "Monthly"
                        ' Two segments above one year, otherwise one.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current month: MonthId must equal CurrentYearId, so exactly that
                            ' PeriodMonth row's payments are returned.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND MonthId = " & lRptParam.CurrentYearId

                            ' Corresponding month: MonthId must equal CorrespondYearId. The ORDER
                            ' BY is split across two string pieces and ends the whole union.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND MonthId = " & Me.lRptParam.CorrespondYearId & _
                                      " ORDER BY " & _
                                      "SubCatId, DivPaymentLSMonthly.YearId DESC , StartDate"
                        Else
                            ' One-month query for loan stock interest.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentLSMonthly.YearId, " & _
                                      "DivPaymentLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, IssueDate, ExpiryDate, " & _
                                      "DivPaymentLSMonthly.YearId, DivPaymentLSMonthly.QuarterId, MonthId, DividentAmt, StartDate, " & _
                                      "EndDate HAVING DividentAmt > 0 AND MonthId = " & lRptParam.CurrentYearId & _
                                      " ORDER BY " & _
                                      "SubCategoryID, DivPaymentLSMonthly.YearId DESC , StartDate"
                        End If
                End Select
            ' Loan stock bond branch: reads DivPaymentDisLSMonthly and joins the same LoanStock
            ' table on LSId as the interest branch. The two types differ only in the payment
            ' table.
            Case "LoanStockBond"
                ' Same four ReportMode values as the other payment types.
                Select Case lRptParam.ReportMode
                    ' Year-to-date for the bond table: YearId equals a year-to-date id, with a
                    ' MonthId or QuarterID upper bound.
                    Case "YearToDate"
                        ' Adj is bounded by MonthId, and every other record type goes to Case
                        ' Else.
                        Select Case CShort(lRptParam.PnLRecordType)
                            ' Months of the year-to-date id up to month CurrentYearId.
                            Case enuRecType.Adj 'Year To Date Report
                                ' Two segments above one year, otherwise one.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current segment. Its GROUP BY lists IssueDate and ExpiryDate
                                    ' last, which gives the same grouping as the other branches.
                                    ' The HAVING text starts inside that continuation string.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CurrentYearId

                                    ' Corresponding segment with CorrespondYearToDateID and the
                                    ' MonthId bound CorrespondYearId, followed by the union-wide
                                    ' ORDER BY.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CorrespondYearId & _
                                              " ORDER BY SubCatId, " & _
                                              "DivPaymentDisLSMonthly.YearId DESC , StartDate"
                                Else
                                    ' Single-segment month-bounded query for the bond table.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND MonthId <= " & lRptParam.CurrentYearId & _
                                              " ORDER BY SubCategoryID, " & _
                                              "DivPaymentDisLSMonthly.YearId DESC , StartDate"
                                End If
                            ' Every non-Adj record type: the bound is on QuarterID.
                            Case Else 'Quater To Date Report
                                ' Two segments above one year, otherwise one.
                                If lRptParam.YearsInReport > 1 Then
                                    ' Current segment: year-to-date id and QuarterID up to
                                    ' CurrentYearId.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentDisLSMonthly.QuarterID <= " & lRptParam.CurrentYearId

                                    ' Corresponding segment with CorrespondYearToDateID and
                                    ' QuarterID up to CorrespondYearId.
                                    strSQL += " UNION " & _
                                              "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & Me.lRptParam.CorrespondYearToDateID & _
                                              " " & "AND DivPaymentDisLSMonthly.QuarterID <= " & lRptParam.CorrespondYearId & _
                                              " " & "ORDER BY SubCatId, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                                Else
                                    ' Single-segment quarter-bounded query for the bond table.
                                    strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                              "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                              "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                              "FROM PeriodMonth INNER JOIN " & _
                                              "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                              "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                              "DivPaymentDisLSMonthly.MonthId " & _
                                              "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                              "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                              "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearToDateID & _
                                              " " & "AND DivPaymentDisLSMonthly.QuarterID <= " & lRptParam.CurrentYearId & _
                                              " " & "ORDER BY SubCategoryID, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                                End If
                        End Select
                    ' Yearly for the bond table: all months stored under YearId CurrentYearId.
                    Case "Yearly"
                        ' Two segments above one year, otherwise one.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current-year segment, with TransDate capped at the current year-end.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearId

                            ' Corresponding-year segment, with TransDate capped at the
                            ' corresponding year-end. The ORDER BY at the end applies to both.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & Me.lRptParam.CorrespondYearId & _
                                      " " & "ORDER BY SubCatId, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                        Else
                            ' One-year query for the bond table.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.YearId = " & lRptParam.CurrentYearId & _
                                      " " & "ORDER BY SubCategoryID, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                        End If
                    ' Quarterly for the bond table. Adj uses PeriodMonth month id ranges, and
                    ' other record types match QuarterId.
                    Case "Quarterly"
                        ' Adj compared directly, without CShort.
                        If lRptParam.PnLRecordType = enuRecType.Adj Then 'Qtr To Date Report
                            ' Current and corresponding ranges above one year, otherwise only the
                            ' current range.
                            If lRptParam.YearsInReport > 1 Then
                                ' Start of the current quarter's month id range.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' End of the current quarter's month id range.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Start of the corresponding quarter's month id range.
                                Dim intCoStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                                ' End of the corresponding quarter's month id range.
                                Dim intCoEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)

                                ' Current quarter segment with MonthId BETWEEN intCurStart and
                                ' intCurEnd. It is assigned to the empty strSQL.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                         "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                         "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentDisLSMonthly.MonthId " & _
                                         "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                         "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                         "ExpiryDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCurStart & " AND " & intCurEnd

                                ' Corresponding quarter segment using intCoStart and intCoEnd,
                                ' with UNION inside the string and the ORDER BY for both segments.
                                strSQL += " UNION SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentDisLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                          "ExpiryDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCoStart & " AND " & intCoEnd & _
                                          " ORDER BY SubCatId, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                            Else
                                ' Single-year path: only the current quarter's range is fetched.
                                Dim intCurStart As Integer = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                                ' Upper end of that range.
                                Dim intCurEnd As Integer = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)

                                ' One-segment month-range query for the bond table.
                                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                         "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                         "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                         "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                         "FROM PeriodMonth INNER JOIN " & _
                                         "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                         "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                         "DivPaymentDisLSMonthly.MonthId " & _
                                         "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                         "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                         "ExpiryDate HAVING DividentAmt > 0 AND MonthId BETWEEN " & intCurStart & " AND " & intCurEnd & _
                                         " ORDER BY SubCategoryID, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                            End If
                        Else
                            ' Non-Adj quarterly: matches DivPaymentDisLSMonthly.QuarterId
                            ' directly.
                            If lRptParam.YearsInReport > 1 Then
                                ' Current segment with QuarterId equal to CurrentYearId.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentDisLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                          "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.QuarterId = " & lRptParam.CurrentYearId

                                ' Corresponding segment with QuarterId equal to CorrespondYearId,
                                ' plus the shared ORDER BY.
                                strSQL += " UNION " & _
                                          "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentDisLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                          "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.QuarterId = " & Me.lRptParam.CorrespondYearId & _
                                          " " & "ORDER BY SubCatId, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                            Else
                                ' Single-quarter query for the bond table.
                                strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                          "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                          "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                          "FROM PeriodMonth INNER JOIN " & _
                                          "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                          "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                          "DivPaymentDisLSMonthly.MonthId " & _
                                          "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                          "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                          "ExpiryDate HAVING DividentAmt > 0 AND DivPaymentDisLSMonthly.QuarterId = " & lRptParam.CurrentYearId & _
                                          " " & "ORDER BY SubCategoryID, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                            End If
                        End If
                    ' Monthly for the bond table: one month per segment.
                    Case "Monthly"
                        ' Two segments above one year, otherwise one.
                        If lRptParam.YearsInReport > 1 Then
                            ' Current month: MonthId equals CurrentYearId.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND MonthId = " & lRptParam.CurrentYearId

                            ' Corresponding month: MonthId equals CorrespondYearId. Rows are
                            ' sorted by SubCatId, then YearId descending, then StartDate.
                            strSQL += " UNION " & _
                                      "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCoYearEndDate & "#, #" & strCoYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND MonthId = " & Me.lRptParam.CorrespondYearId & _
                                      " " & "ORDER BY SubCatId, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                        Else
                            ' One-month query for the bond table.
                            strSQL += "SELECT Sum(DividentAmt) AS PaymentAmt, LSId AS ShareId, Name AS SubCatName, " & _
                                      "IIf(ExpiryDate > #" & strCYearEndDate & "#, #" & strCYearEndDate & "#, ExpiryDate) AS TransDate, " & _
                                      "IssueDate, ExpiryDate, SubCategoryID AS SubCatId, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate " & _
                                      "FROM PeriodMonth INNER JOIN " & _
                                      "((DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) " & _
                                      "LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON PeriodMonth.Id = " & _
                                      "DivPaymentDisLSMonthly.MonthId " & _
                                      "GROUP BY LSId, Name, SubCategoryID, DivPaymentDisLSMonthly.YearId, " & _
                                      "DivPaymentDisLSMonthly.QuarterId, MonthId, StartDate, EndDate, DividentAmt, IssueDate, " & _
                                      "ExpiryDate HAVING DividentAmt > 0 AND MonthId = " & lRptParam.CurrentYearId & _
                                      " " & "ORDER BY SubCategoryID, DivPaymentDisLSMonthly.YearId DESC , StartDate"
                        End If
                End Select
        End Select


        ' The fully built text is sent to dtblMain in one call. This is the only execution of the
        ' main query, after any PeriodMonth lookups made above.
        Dim dt As DataTable = dtblMain(strSQL)

        ' The DataTable from dtblMain is returned as it is, with the twelve aliased columns and
        ' the sort order from the chosen branch.
        Return dt
    End Function
End Class
