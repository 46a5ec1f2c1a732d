' Builds the option- or warrant-exercise section of a report as a DataTable, with one block per
' market-price period. The caller sets the properties and calls main. main loads the reporting
' periods from PeriodMonth into dtblMarketPrice and stamps each period with its lowest and highest
' trading-day market price. buildTable then writes title, header, detail and total rows through a
' clsBuildDataTable. dtblMarketPrice is the shared state: it is filled first and every later step
' reads it, so the steps must run in main's order, and the finished table is left in the public
' dtblExercise field.
Imports System.Data.SqlClient
Imports System.Math
Imports FinEPS.clsReportLibrary


Public Class clsExercisePerpareReport
    ' ##### Variable Declarations
#Region "Variable Declaration"
    ''' <summary>
    ''' Compared against "YearToDate", "Yearly" and "Quarterly"; any other value makes the period
    ''' query filter PeriodMonth by its Id column.
    ''' </summary>
    Private strRptMode As String
    Private strCuStartDate As String
    Private strCuEndDate As String
    Private strCuYearDesc As String
    ''' <summary>
    ''' In YearToDate mode this is the upper bound for PeriodMonth.Id or QuarterId within the year;
    ''' in the other modes it is the exact match or the first bound of the BETWEEN range.
    ''' </summary>
    Private intCuYearId As Integer
    ''' <summary>
    ''' Used only in YearToDate mode, as the PeriodMonth.YearID value the current period is
    ''' restricted to.
    ''' </summary>
    Private intCuYearToDateId As Integer
    ''' <summary>
    ''' Read only when YearsInReport is above 1: the second BETWEEN bound in the Yearly, Quarterly
    ''' and Id modes, or the Id/QuarterId upper bound for the corresponding year in YearToDate mode.
    ''' </summary>
    Private intCoYearId As Integer
    Private intCoYearToDateId As Integer
    ''' <summary>
    ''' Compared only with enuRecType.Adj, and only in YearToDate mode, to choose between bounding
    ''' by Id or by QuarterId.
    ''' </summary>
    Private intPnLRecType As Integer
    Private strCoStartDate As String
    Private strCoEndDate As String
    Private strCoYearDesc As String
    ''' <summary>
    ''' Compared with FinancialYearVariance.ReporType.OptionType; every other value produces the
    ''' warrant wording, the warrant security name and the TypeOfShareID 14 data.
    ''' </summary>
    Private intReportType As Short
    ''' <summary>
    ''' A value of 1 or less gives the current period only; anything above 1 adds the corresponding
    ''' period to both the period query and the report.
    ''' </summary>
    Private intYrInRpt As Short

    ''' <summary>
    ''' Rows from PeriodMonth with StartDate, EndDate, YearID, QuarterId and Id, extended by
    ''' AddColumns with the two market-price columns; reassigned on every call to main.
    ''' </summary>
    Private dtblMarketPrice As DataTable

    ''' <summary>
    ''' Recreated in prepareReport and again in buildTable, so each report starts from a fresh
    ''' builder.
    ''' </summary>
    Dim objBuildDataTable As clsBuildDataTable
#End Region

    ' ##### Properties
#Region "Property Declaration"

    ''' <summary>
    ''' The properties are declared without a type, so they take and return Object; each setter
    ''' converts to the backing field's type on assignment, so a non-numeric string given to an
    ''' Integer- or Short-backed property fails inside the setter.
    ''' </summary>
    Property ReportMode()
        Get
            Return (strRptMode)
        End Get
        Set(ByVal Value)
            strRptMode = Value
        End Set
    End Property

    Property CurrentYearStartDate()
        Get
            Return (strCuStartDate)
        End Get
        Set(ByVal Value)
            strCuStartDate = Value
        End Set
    End Property

    Property CurrentYearEndDate()
        Get
            Return (strCuEndDate)
        End Get
        Set(ByVal Value)
            strCuEndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Feeds intCuYearId, whose meaning depends on ReportMode as noted on the field; it is not
    ''' always a year identifier.
    ''' </summary>
    Property CurrentYearId()
        Get
            Return (intCuYearId)
        End Get
        Set(ByVal Value)
            intCuYearId = Value
        End Set
    End Property

    Property CurrentYearDesc()
        Get
            Return (strCuYearDesc)
        End Get
        Set(ByVal Value)
            strCuYearDesc = Value
        End Set
    End Property

    Property PnLRecordType()
        Get
            Return (intPnLRecType)
        End Get
        Set(ByVal Value)
            intPnLRecType = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only in YearToDate mode.
    ''' </summary>
    Property CurrentYearToDateID()
        Get
            Return (intCuYearToDateId)
        End Get
        Set(ByVal Value)
            intCuYearToDateId = Value
        End Set
    End Property
    ' Correspond Data
    Property CorrespondYearStartDate()
        Get
            Return (strCoStartDate)
        End Get
        Set(ByVal Value)
            strCoStartDate = Value
        End Set
    End Property

    Property CorrespondYearEndDate()
        Get
            Return (strCoEndDate)
        End Get
        Set(ByVal Value)
            strCoEndDate = Value
        End Set
    End Property

    Property CorrespondYearId()
        Get
            Return (intCoYearId)
        End Get
        Set(ByVal Value)
            intCoYearId = Value
        End Set
    End Property

    Property CorrespondYearDesc()
        Get
            Return (strCoYearDesc)
        End Get
        Set(ByVal Value)
            strCoYearDesc = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only in YearToDate mode when YearsInReport is above 1.
    ''' </summary>
    Property CorrespondYearToDateID()
        Get
            Return (intCoYearToDateId)
        End Get
        Set(ByVal Value)
            intCoYearToDateId = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses option or warrant output; see intReportType.
    ''' </summary>
    Property reportType()
        Get
            Return (intReportType)
        End Get
        Set(ByVal Value)
            intReportType = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Short; controls both the breadth of the period query and how many sections
    ''' buildTable writes.
    ''' </summary>
    Property YearsInReport()
        Get
            Return (intYrInRpt)
        End Get
        Set(ByVal Value)
            intYrInRpt = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Set only by prepareReport and only when at least one period row was found; otherwise it
    ''' keeps whatever it held before, which is Nothing on a new instance.
    ''' </summary>
    Public dtblExercise As DataTable
    ' ##### Methods
#Region "Run Main Procedure"
    ''' <summary>
    ''' Entry point; the date and period properties must be set beforehand because every query is
    ''' built from them.
    ''' </summary>
    Sub main()
        Call getMonthStartAndEndDate()
        ' When no periods match, the price columns are never added; prepareReport checks the same
        ' count, so buildTable never reads LowestMrkPrice or HighestMrkPrice from a table that
        ' lacks them.
        If dtblMarketPrice.Rows.Count > 0 Then
            Call AddColumns()
            Call getMarketPriceForEachRow()
        End If
        Call prepareReport()
    End Sub
#End Region

#Region "Get Start And End Date"
    Private Sub getMonthStartAndEndDate()
        ' Builds the WHERE clause by concatenating the numeric fields into the SQL text, then
        ' loads the matching PeriodMonth rows.
        Dim strSql As String = "SELECT StartDate, EndDate, YearID, QuarterId, Id FROM PeriodMonth WHERE "
        If strRptMode = "YearToDate" Then
            ' In YearToDate mode the upper bound applies to Id for Adj record types and to
            ' QuarterId otherwise, each within the given YearID.
            If intPnLRecType = enuRecType.Adj Then ' Yearly
                If intYrInRpt > 1 Then
                    ' Example: with CurrentYearToDateID 5, CurrentYearId 30,
                    ' CorrespondYearToDateID 4 and CorrespondYearId 18, the clause becomes (YearID
                    ' = 5 AND Id <= 30) OR (YearID = 4 AND Id <= 18), so both years are covered up
                    ' to their own cut-off.
                    strSql = strSql & "(YearID = " & intCuYearToDateId & " AND Id <= " & intCuYearId & ")" & " OR " & _
                                      "(YearID = " & intCoYearToDateId & " AND Id <= " & intCoYearId & ")"
                Else
                    strSql = strSql & "(YearID = " & intCuYearToDateId & " AND Id <= " & intCuYearId & ")"
                End If
            Else ' Quarterly
                If intYrInRpt > 1 Then
                    strSql = strSql & "(YearID = " & intCuYearToDateId & " AND QuarterId <= " & intCuYearId & ")" & " OR " & _
                                      "(YearID = " & intCoYearToDateId & " AND QuarterId <= " & intCoYearId & ")"
                Else
                    strSql = strSql & "(YearID = " & intCuYearToDateId & " AND QuarterId <= " & intCuYearId & ")"
                End If
            End If
        ElseIf strRptMode = "Yearly" Then
            ' SQL BETWEEN matches nothing when its first bound exceeds the second, so in the
            ' two-year modes CurrentYearId has to be the lower value. Example: 3 and 4 give YearID
            ' BETWEEN 3 AND 4, returning every period row of both years.
            If intYrInRpt > 1 Then
                strSql = strSql & "YearID BETWEEN " & intCuYearId & " AND " & intCoYearId
            Else
                strSql = strSql & "YearID = " & intCuYearId
            End If
        ElseIf strRptMode = "Quarterly" Then
            If intYrInRpt > 1 Then
                ' Same shape as the Yearly branch, applied to QuarterId.
                strSql = strSql & "QuarterId BETWEEN " & intCuYearId & " AND " & intCoYearId
            Else
                strSql = strSql & "QuarterId = " & intCuYearId
            End If
        Else
            ' Fallback for any other mode, matching on the period row's own Id.
            If intYrInRpt > 1 Then
                strSql = strSql & "Id BETWEEN " & intCuYearId & " AND " & intCoYearId
            Else
                strSql = strSql & "Id = " & intCuYearId
            End If
        End If
        ' The result replaces any earlier table, including one that already had the price columns
        ' added.
        dtblMarketPrice = dtblMain(strSql)
    End Sub
#End Region

#Region "Add Columns"
    ''' <summary>
    ''' Adding a column name that already exists in a DataTable throws, so this must run only once
    ''' per loaded table.
    ''' </summary>
    Private Sub AddColumns()
        With dtblMarketPrice
            ' Added here because the PeriodMonth query does not return them; typed Decimal to hold
            ' the SelectDecFromDB results.
            .Columns.Add("HighestMrkPrice", Type.GetType("System.Decimal"))
            .Columns.Add("LowestMrkPrice", Type.GetType("System.Decimal"))
        End With
    End Sub
#End Region

#Region "Get Market Price For Each Row"
    ''' <summary>
    ''' Fills both price columns for every period row; AddColumns must have run first, otherwise the
    ''' column names do not exist.
    ''' </summary>
    Private Sub getMarketPriceForEachRow()
        Dim intLp As Integer
        With dtblMarketPrice
            ' Two database queries run for every period row, one for the maximum and one for the
            ' minimum.
            For intLp = 0 To .Rows.Count - 1
                ' StartDate and EndDate are converted to Date and reformatted as day, abbreviated
                ' month and four-digit year text, the form embedded between # delimiters in the
                ' price queries.
                .Rows(intLp).Item("HighestMrkPrice") = getMaxMarketPrice(Format(CType(.Rows(intLp).Item("StartDate"), Date), "dd MMM yyyy"), Format(CType(.Rows(intLp).Item("EndDate"), Date), "dd MMM yyyy"))
                .Rows(intLp).Item("LowestMrkPrice") = getMinMarketPrice(Format(CType(.Rows(intLp).Item("StartDate"), Date), "dd MMM yyyy"), Format(CType(.Rows(intLp).Item("EndDate"), Date), "dd MMM yyyy"))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns the highest daily price between the two dates; SelectDecFromDB supplies the single
    ''' Decimal result.
    ''' </summary>
    Private Function getMaxMarketPrice(ByVal strStartDate As String, ByVal strEndDate As String) As Decimal
        Dim strSql As String
        ' Access-style SQL: only rows flagged as trading days count, and both ends of the range
        ' are inclusive. When no rows qualify, Max is Null, the IIf condition is not true and 0 is
        ' returned; a maximum of zero or less also comes back as 0.
        strSql = "SELECT IIf(Max(MarketPrice) > 0, Max(MarketPrice), 0) FROM MarketPriceDaily WHERE TradingDay = Yes AND PriceDate >= #" & strStartDate & "# AND PriceDate <= #" & strEndDate & "#"
        getMaxMarketPrice = SelectDecFromDB(strSql)
    End Function

    Private Function getMinMarketPrice(ByVal strStartDate As String, ByVal strEndDate As String) As Decimal
        Dim strSql As String
        ' Same rules as getMaxMarketPrice, using Min; a period with no trading days therefore
        ' shows 0 as its lowest price.
        strSql = "SELECT IIf(Min(MarketPrice) > 0, Min(MarketPrice), 0) FROM MarketPriceDaily WHERE TradingDay = Yes AND PriceDate >= #" & strStartDate & "# AND PriceDate <= #" & strEndDate & "#"
        getMinMarketPrice = SelectDecFromDB(strSql)
    End Function
#End Region

#Region "Prepare Report"
    ''' <summary>
    ''' Chooses the one- or two-period form of buildTable; when dtblMarketPrice is empty nothing is
    ''' built.
    ''' </summary>
    Private Sub prepareReport()
        ' Prepare object for Built Table Class
        objBuildDataTable = New clsBuildDataTable

        With dtblMarketPrice
            If .Rows.Count > 0 Then
                ' The corresponding-period dates are passed only in the two-year case; the
                ' one-year call leaves them at their empty defaults, which buildTable never reads
                ' because its loop stops after the current year.
                If intYrInRpt > 1 Then ' 2 Years
                    dtblExercise = buildTable(strCuStartDate, strCuEndDate, strCoStartDate, strCoEndDate)
                Else ' 1 Year
                    dtblExercise = buildTable(strCuStartDate, strCuEndDate)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes one section per year: a title row, a column header row, then for each market-price
    ''' period either its exercise rows and a total row, or a placeholder row and a zero total. The
    ''' last argument of every AddDtReportRow call marks the row as "Title", "Total" or an ordinary
    ''' row.
    ''' </summary>
    Private Function buildTable(ByVal strStartDate As String, ByVal strEndDate As String, Optional ByVal strCoStart As String = "", Optional ByVal strCoEnd As String = "") As DataTable
        Dim dr() As DataRow
        Dim dt As DataTable
        Dim intDr, intAddr, intOptId, intCount As Integer
        Dim strConv1, strConv2, strMoc As String
        Dim dr1() As DataRow
        Dim dt1 As DataTable
        Dim intAddNew As Short
        Dim tDr() As DataRow
        Dim intExerNoOfConvertible, intExerOrdinaryShares As Long

        ' Prepare object for Built Table Class
        objBuildDataTable = New clsBuildDataTable

        With objBuildDataTable
            ' Prepare datatable for the report
            .BuildDataTable()

            ' Iteration 1 writes the current-period section; every later iteration writes the
            ' corresponding-period section.
            For intAddNew = 1 To intYrInRpt ' to get information for 2 years 
                If intAddNew = 1 Then ' For current year
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                        .AddDtReportRow("Details of option exercised for the period ended " & strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    Else ' Warrant
                        .AddDtReportRow("Details of warrant exercised for the period ended " & strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    End If
                    ' Header texts follow the column order used by the detail rows below: period,
                    ' price range, security, method, exercise price, ratio, convertible count,
                    ' ordinary shares.
                    .AddDtReportRow("Period", "Market Price" & vbCrLf & "(Lowest - Higher)", "Type of Securities", "Method Of Computation", "Exercise Price", "Conversion Ratio", "No Of Convertible Securities", "No Of Ordinary Shares", "", "", "", "", "Title")

                    ' Get Warrant/Option Transaction table information and fill into data table
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                        ' All transactions of the chosen kind for the whole current range are
                        ' loaded once, then split by period in memory.
                        dt = getOptionWarrantData(strStartDate, strEndDate, "option") ' Option
                    Else ' Warrant
                        dt = getOptionWarrantData(strStartDate, strEndDate, "warrant") ' Warrant
                    End If
                    ' Get rows for market price datatable
                    dr = dtblMarketPrice.Select("StartDate >= #" & strStartDate & "# AND EndDate <= #" & strEndDate & "#", "StartDate")
                    ' dr holds only the market-price periods lying wholly inside the current
                    ' range, ordered by StartDate; intDr indexes them and also serves as the tag
                    ' written on each detail row.
                    For intDr = 0 To dr.Length - 1
                        ' Transactions whose date falls inside this period, inclusive at both
                        ' ends, sorted by OptionID so that rows of one option are adjacent, which
                        ' the grouping below depends on.
                        dr1 = dt.Select("TransDate >= #" & formatDate(dr(intDr)("StartDate")) & "# AND " & _
                                        "TransDate <= #" & formatDate(dr(intDr)("EndDate")) & "#", "OptionID")

                        If dr1.Length > 0 Then
                            ' Copied into a table with fixed column types so the detail loop reads
                            ' each field by name with a known type.
                            dt1 = joinTable(dr1)
                            ' Fill data into report datatable
                            For intAddr = 0 To dt1.Rows.Count - 1
                                ' The first transaction of a period carries the period, its price
                                ' range and the security name; later rows leave those columns
                                ' blank.
                                If intAddr = 0 Then ' Display row
                                    ' Remembers the option being displayed so that later rows can
                                    ' tell whether they continue it.
                                    intOptId = dt1.Rows(intAddr)("OptionID")

                                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                        ' A stored 0 shows as "Auto"; any other value shows as
                                        ' "Manual".
                                        If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                            strConv1 = "Auto"
                                        Else
                                            strConv1 = "Manual"
                                        End If

                                        ' Option rows add "issued on" and the issue date to the
                                        ' name. The ratio appears as the from value, " : ", and
                                        ' the to value at six decimals; the price is shown at two
                                        ' decimals and the market prices at four. The twelfth
                                        ' argument, intDr, is the period tag read back by the
                                        ' total below.
                                        .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), dt1.Rows(intAddr)("Name") & " issued on " & formatDate(dt1.Rows(intAddr)("IssueDate")), _
                                                        strConv1, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                    Else ' Warrant
                                        If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                            strConv2 = "Auto"
                                        Else
                                            strConv2 = "Manual"
                                        End If

                                        ' Warrant rows show the name alone; otherwise the layout
                                        ' matches the option row.
                                        .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), dt1.Rows(intAddr)("Name"), _
                                                        strConv2, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                    End If
                                Else ' Same row as previous
                                    ' Same option as the previous row, for example a further
                                    ' exercise-price entry for it, so only method, price, ratio
                                    ' and counts are written.
                                    If dt1.Rows(intAddr)("OptionID") = intOptId Then
                                        If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", "", strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        Else ' Warrant
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", "", strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        End If
                                    Else
                                        ' A different option within the same period: its name is
                                        ' shown but the period and price columns stay blank, and
                                        ' intOptId moves to it.
                                        intOptId = dt1.Rows(intAddr)("OptionID")
                                        If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", dt1.Rows(intAddr)("Name") & " issued on " & formatDate(dt1.Rows(intAddr)("IssueDate")), _
                                                        strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        Else ' Warrant
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", dt1.Rows(intAddr)("Name"), _
                                                        strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        End If
                                    End If
                                End If
                            Next
                            ' Totals start at zero for each period.
                            intExerOrdinaryShares = 0
                            intExerNoOfConvertible = 0
                            ' Picks the report rows tagged with this period's index and sums their
                            ' colExtra2 and colExtra3 values. Title, total and placeholder rows
                            ' pass an empty tag, so they are never counted. Example: two detail
                            ' rows tagged 0 holding 1000 and 500 in colExtra2 give 1500.
                            tDr = .theDataTable.Select("colExtra7 = '" & intDr & "'")
                            For intCount = 0 To tDr.Length - 1
                                intExerNoOfConvertible = intExerNoOfConvertible + CDbl(tDr(intCount)("colExtra2"))
                                intExerOrdinaryShares = intExerOrdinaryShares + CDbl(tDr(intCount)("colExtra3"))
                            Next
                            ' Total row for the period, with only the two count columns filled.
                            .AddDtReportRow("", "", "", "", "", "", formatInteger(intExerNoOfConvertible), formatInteger(intExerOrdinaryShares), "", "", "", "", "Total")
                        Else
                            ' A period with no transactions still appears, with dashes for text
                            ' columns and zeros for counts, followed by a zero total so every
                            ' period has a total row.
                            .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), " - ", " - ", "0", " - ", "0", "0", "", "", "", "", "")
                            .AddDtReportRow("", "", "", "", "", "", "0", "0", "", "", "", "", "Total")
                        End If
                    Next
                Else ' For correspond year
                    ' Mirrors the current-year section but uses the corresponding end date in the
                    ' title.
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                        .AddDtReportRow("Details of option exercised for the period ended " & strCoEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    Else ' Warrant
                        .AddDtReportRow("Details of warrant exercised for the period ended " & strCoEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    End If
                    .AddDtReportRow("Period", "Market Price" & vbCrLf & "(Lowest - Higher)", "Type of Securities", "Method Of Computation", "Exercise Price", "Conversion Ratio", "No Of Convertible Securities", "No Of Ordinary Shares", "", "", "", "", "Title")

                    ' Get Warrant/Option Transaction table information and fill into data table
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                        ' Uses the optional corresponding dates; this branch is only reached when
                        ' YearsInReport is above 1, where prepareReport supplies them.
                        dt = getOptionWarrantData(strCoStart, strCoEnd, "option") ' Option
                    Else ' Warrant
                        dt = getOptionWarrantData(strCoStart, strCoEnd, "warrant") ' Warrant
                    End If
                    ' Get rows for market price datatable
                    dr = dtblMarketPrice.Select("StartDate >= #" & strCoStart & "# AND EndDate <= #" & strCoEnd & "#", "StartDate")
                    ' Periods are reselected within the corresponding range; intDr restarts at 0,
                    ' so the tags repeat values already used in the current section.
                    For intDr = 0 To dr.Length - 1
                        dr1 = dt.Select("TransDate >= #" & formatDate(dr(intDr)("StartDate")) & "# AND " & _
                                        "TransDate <= #" & formatDate(dr(intDr)("EndDate")) & "#", "OptionID")

                        If dr1.Length > 0 Then
                            dt1 = joinTable(dr1)
                            ' Fill data into report datatable
                            For intAddr = 0 To dt1.Rows.Count - 1
                                If intAddr = 0 Then ' Display row
                                    intOptId = dt1.Rows(intAddr)("OptionID")

                                    If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                        If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                            strConv1 = "Auto"
                                        Else
                                            strConv1 = "Manual"
                                        End If

                                        .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), dt1.Rows(intAddr)("Name") & " issued on " & formatDate(dt1.Rows(intAddr)("IssueDate")), _
                                                        strConv1, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                    Else ' Warrant
                                        If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                            strConv2 = "Auto"
                                        Else
                                            strConv2 = "Manual"
                                        End If

                                        .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), dt1.Rows(intAddr)("Name"), _
                                                        strConv2, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                    End If
                                Else ' Same row as previous
                                    If dt1.Rows(intAddr)("OptionID") = intOptId Then
                                        If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", "", strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        Else ' Warrant
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", "", strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        End If
                                    Else
                                        intOptId = dt1.Rows(intAddr)("OptionID")
                                        If intReportType = FinancialYearVariance.ReporType.OptionType Then ' Option
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", dt1.Rows(intAddr)("Name") & " issued on " & formatDate(dt1.Rows(intAddr)("IssueDate")), _
                                                        strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        Else ' Warrant
                                            If dt1.Rows(intAddr)("MethodOfComputation") = 0 Then
                                                strMoc = "Auto"
                                            Else
                                                strMoc = "Manual"
                                            End If

                                            .AddDtReportRow("", "", dt1.Rows(intAddr)("Name"), _
                                                        strMoc, formatDecimal(dt1.Rows(intAddr)("Price"), 2), formatInteger(dt1.Rows(intAddr)("ActualConvRatioFrom")) & " : " & formatDecimal(dt1.Rows(intAddr)("ActualConvRatioTo"), 6), formatInteger(dt1.Rows(intAddr)("NoOfCovOption")), formatInteger(dt1.Rows(intAddr)("NoOfOrdShares")), "", "", "", intDr, "")
                                        End If
                                    End If
                                End If
                            Next
                            intExerOrdinaryShares = 0
                            intExerNoOfConvertible = 0
                            ' Summed from dt1, this year's rows: the current year's section above carries the
                            ' same period tags in colExtra7.
                            For intCount = 0 To dt1.Rows.Count - 1
                                intExerNoOfConvertible = intExerNoOfConvertible + dt1.Rows(intCount)("NoOfCovOption")
                                intExerOrdinaryShares = intExerOrdinaryShares + dt1.Rows(intCount)("NoOfOrdShares")
                            Next
                            ' Total for the corresponding period, built from the summed
                            ' transaction counts.
                            .AddDtReportRow("", "", "", "", "", "", formatInteger(intExerNoOfConvertible), formatInteger(intExerOrdinaryShares), "", "", "", "", "Total")
                        Else
                            ' Same placeholder and zero total as in the current section.
                            .AddDtReportRow(formatDate(dr(intDr)("StartDate")) & " - " & formatDate(dr(intDr)("EndDate")), formatDecimal(dr(intDr)("LowestMrkPrice"), 4) & " - " & formatDecimal(dr(intDr)("HighestMrkPrice"), 4), " - ", " - ", "0", " - ", "0", "0", "", "", "", "", "")
                            .AddDtReportRow("", "", "", "", "", "", "0", "0", "", "", "", "", "Total")
                        End If
                    Next
                End If
            Next
            ' The table reference is taken before DisposeDataTable is called on the builder.
            buildTable = .theDataTable
            .DisposeDataTable()
        End With
    End Function

    ' Get Warrant / Option table information
    Private Function getOptionWarrantData(ByVal strStart As String, ByVal strEnd As String, ByVal strType As String) As DataTable
        ' Returns one row per transaction, joined to its option, the option's subcategory name and
        ' each matching exercise-price history entry. A transaction with several history entries
        ' appears once per entry, each with its own Price.
        Dim strSql As String = ""
        ' Any strType other than "option" runs the warrant query.
        If strType = "option" Then
            strSql = "SELECT OptionTrans.ID, OptionTrans.OptionID, Name, IssueDate, TransDate, ActualConvRatioFrom, ActualConvRatioTo, " & _
                     "Price, NoOfCovOption, NoOfOrdShares, MethodOfComputation " & _
                     "FROM SubCategory INNER JOIN " & _
                     "((OptionTrans INNER JOIN OptionTransHistoryExcercisePrice ON " & _
                     "(OptionTrans.OptionID = OptionTransHistoryExcercisePrice.OptionID) AND " & _
                     "(OptionTrans.ID = OptionTransHistoryExcercisePrice.OptionTransID)) INNER JOIN " & _
                     "Options ON (OptionTrans.OptionID = Options.ID) AND " & _
                     "(OptionTransHistoryExcercisePrice.OptionID = Options.ID)) ON " & _
                     "SubCategory.ID = Options.SubCategoryID " & _
                     "WHERE TransDate >= #" & strStart & "# AND " & _
                     "TransDate <= #" & strEnd & "# AND " & _
                     "OptionTrans.TypeOfShareID = 13"
        Else ' Warrant
            strSql = "SELECT OptionTrans.ID, OptionTrans.OptionID, Name, IssueDate, TransDate, ActualConvRatioFrom, ActualConvRatioTo, " & _
                     "Price, NoOfCovOption, NoOfOrdShares, MethodOfComputation " & _
                     "FROM SubCategory INNER JOIN " & _
                     "((OptionTrans INNER JOIN OptionTransHistoryExcercisePrice ON " & _
                     "(OptionTrans.OptionID = OptionTransHistoryExcercisePrice.OptionID) AND " & _
                     "(OptionTrans.ID = OptionTransHistoryExcercisePrice.OptionTransID)) INNER JOIN " & _
                     "Options ON (OptionTrans.OptionID = Options.ID) AND " & _
                     "(OptionTransHistoryExcercisePrice.OptionID = Options.ID)) ON " & _
                     "SubCategory.ID = Options.SubCategoryID " & _
                     "WHERE TransDate >= #" & strStart & "# AND " & _
                     "TransDate <= #" & strEnd & "# AND " & _
                     "OptionTrans.TypeOfShareID = 14"
        End If
        ' Loaded through dtblMain, like the other queries in this class.
        getOptionWarrantData = dtblMain(strSql)
    End Function

    ' Join data from Warrant/Option transaction tabel into this report datatable
    Private Function joinTable(ByVal dr() As DataRow) As DataTable
        ' Builds a fresh table with fixed column types, so values from the selected rows are
        ' converted to Int32, Int64, Decimal, Int16, String or DateTime on assignment.
        Dim dt As DataTable = New DataTable
        Dim intDr As Integer

        With dt
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns.Add("OptionID", Type.GetType("System.Int32"))
            .Columns.Add("Name", Type.GetType("System.String"))
            .Columns.Add("IssueDate", Type.GetType("System.DateTime"))
            .Columns.Add("TransDate", Type.GetType("System.DateTime"))
            .Columns.Add("ActualConvRatioFrom", Type.GetType("System.Int32"))
            .Columns.Add("ActualConvRatioTo", Type.GetType("System.Decimal"))
            .Columns.Add("Price", Type.GetType("System.Decimal"))
            .Columns.Add("NoOfCovOption", Type.GetType("System.Int64"))
            .Columns.Add("NoOfOrdShares", Type.GetType("System.Int64"))
            .Columns.Add("MethodOfComputation", Type.GetType("System.Int16"))
            ' RowNo records each row's position in the input array.
            .Columns.Add("RowNo", Type.GetType("System.Int32"))

            For intDr = 0 To dr.Length - 1
                ' Adds an empty row first, then fills it column by column, so row index intDr
                ' matches the source row at the same index.
                .Rows.Add(New Object() {})
                .Rows(intDr).Item("ID") = dr(intDr)("ID")
                .Rows(intDr).Item("OptionID") = dr(intDr)("OptionID")
                .Rows(intDr).Item("Name") = dr(intDr)("Name")
                .Rows(intDr).Item("IssueDate") = dr(intDr)("IssueDate")
                .Rows(intDr).Item("TransDate") = dr(intDr)("TransDate")
                .Rows(intDr).Item("ActualConvRatioFrom") = dr(intDr)("ActualConvRatioFrom")
                .Rows(intDr).Item("ActualConvRatioTo") = dr(intDr)("ActualConvRatioTo")
                .Rows(intDr).Item("Price") = dr(intDr)("Price")
                .Rows(intDr).Item("NoOfCovOption") = dr(intDr)("NoOfCovOption")
                .Rows(intDr).Item("NoOfOrdShares") = dr(intDr)("NoOfOrdShares")
                .Rows(intDr).Item("MethodOfComputation") = dr(intDr)("MethodOfComputation")
                .Rows(intDr).Item("RowNo") = intDr
            Next
        End With
        joinTable = dt
    End Function
#End Region
End Class
