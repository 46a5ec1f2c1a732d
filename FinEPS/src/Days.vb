' Counts days across fiscal month periods and fetches period year, quarter and month lists for
' reports. LoadPeriodData reads the month rows between ReportStartDate and ReportEndDate into
' dtYear and records the latest MonthEnd and the summed MonthDays. The getDays overloads and
' getNoOfDays then filter those cached rows for a date range and leave the count in totalDays,
' which is read through c. The find functions query the period tables directly; the quarter and
' month queries are keyed by year IDs that must be set beforehand through GetQuarterID and
' GetMonthID. Callers must set both report dates and call LoadPeriodData before any day count.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.Security.Principal
Imports Microsoft.Win32.Registry
Imports LanleTor
Public Class Days
    ''' <summary>
    ''' Report end date, which sets the upper bound for MonthEnd in LoadPeriodData and also picks
    ''' the fiscal year, whose PeriodYear row must span it.
    ''' </summary>
    Dim theDate As Date
    ''' <summary>
    ''' Report start date, used as the lower bound for the MonthStart of loaded months.
    ''' </summary>
    Dim startDate As Date
    Dim dtYear As DataTable
    ''' <summary>
    ''' Result of the most recent getDays or getNoOfDays call; the BonusType overload of getDays
    ''' leaves it unchanged when no month row matches.
    ''' </summary>
    Dim totalDays As Integer
    ''' <summary>
    ''' Sum of MonthDays over the loaded months only, so it equals a whole year only when the report
    ''' dates cover every month of that year.
    ''' </summary>
    Dim totalDaysInYear As Integer
    ''' <summary>
    ''' Never changed here, so the Right bonus type starts its range no earlier than this date.
    ''' </summary>
    Dim minDate As Date = #1/1/1900#
    ''' <summary>
    ''' Keeps this placeholder until LoadPeriodData sets it to the last loaded MonthEnd; open-ended
    ''' ranges run to it.
    ''' </summary>
    Dim maxDate As Date = #1/1/1900#

    ''' <summary>
    ''' Year IDs that are concatenated into the quarter and month queries; they are public fields,
    ''' so the GetQuarterID and GetMonthID properties are only another way to set them.
    ''' </summary>
    Public GetQYearID As Integer
    Public GetMYearID As Integer
    Dim lRptParam As New clsPrepareReport

    ''' <summary>
    ''' The two report dates feed LoadPeriodData only; the day counts take their range from their
    ''' own arguments.
    ''' </summary>
    Public Property ReportEndDate() As Date
        Get
            ReportEndDate = theDate
        End Get
        Set(ByVal Value As Date)
            theDate = Value
        End Set
    End Property

    Public Property ReportStartDate() As Date
        Get
            ReportStartDate = startDate
        End Get
        Set(ByVal Value As Date)
            startDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns totalDays after a day count.
    ''' </summary>
    ReadOnly Property c() As Integer
        Get
            c = totalDays
        End Get
    End Property

    ReadOnly Property DaysInYear() As Integer
        Get
            DaysInYear = totalDaysInYear
        End Get
    End Property

    Public Property GetQuarterID() As Integer
        Get
            GetQuarterID = GetQYearID
        End Get
        Set(ByVal Value As Integer)
            GetQYearID = Value

        End Set
    End Property

    Public Property GetMonthID() As Integer
        Get
            GetMonthID = GetMYearID
        End Get
        Set(ByVal Value As Integer)
            GetMYearID = Value

        End Set
    End Property

    ''' <summary>
    ''' Standard count. LoadPeriodData must run first, because dtYear is Nothing until then. An
    ''' omitted EndDate, or the empty date #12/30/1899# the report passes, means up to the last loaded
    ''' MonthEnd. For 15 Jan–10 Mar with calendar months this gives 17 + 28 + 9 = 54.
    ''' </summary>
    Public Sub getDays(ByVal StartDate As Date, Optional ByVal EndDate As Date = #1/1/1900#, Optional ByVal DateDiffAddOne As Boolean = False)
        Dim tempDate As Date = #1/1/1900#
        Dim tempDate2 As Date = #1/1/1900#
        Dim filterByDate As String = ""
        Dim selectRows() As DataRow
        Dim dateByYearYear(1) As Integer
        Dim daysParam As Integer = 0
        Dim aDr As DataRow

        tempDate = StartDate

        ' Both placeholder dates fall back to maxDate, so the range runs to the last loaded month.
        If EndDate = #1/1/1900# Or EndDate = #12/30/1899# Then
            tempDate2 = maxDate
        Else
            tempDate2 = EndDate
        End If

        ' Selects months lying wholly inside the range plus the months holding each endpoint.
        ' Dates are written as MM/dd/yyyy in invariant culture because DataTable expression date
        ' literals inside # are read that way.
        filterByDate = "(MonthStart >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#)"

        selectRows = dtYear.Select(filterByDate)
        totalDays = 0

        For Each aDr In selectRows
            daysParam = 0
            If DateDiffAddOne = False Then
                ' When one month holds both dates, the count is the plain difference, which is not
                ' inclusive, raised to 1 only when the dates are equal; 5 Jan to 10 Jan gives 5,
                ' and 5 Jan to 5 Jan gives 1.
                If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate And _
                    (aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2) Then
                    daysParam = DateDiff(DateInterval.Day, tempDate, tempDate2)
                    If daysParam = 0 Then
                        daysParam = daysParam + 1
                    End If
                    totalDays = totalDays + daysParam
                Else
                    ' The start month counts inclusively up to its MonthEnd.
                    If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                        daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                        totalDays = totalDays + daysParam
                    Else
                        ' The end month counts from MonthStart and excludes the end day; a month
                        ' holding neither date adds its stored MonthDays.
                        If aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2 Then
                            daysParam = DateDiff(DateInterval.Day, CDate(aDr("MonthStart")), tempDate2)
                            totalDays = totalDays + daysParam
                        Else
                            daysParam = CInt(aDr("MonthDays"))
                            totalDays = totalDays + daysParam
                        End If
                    End If
                End If
            Else
                ' With DateDiffAddOne the start month is still trimmed, but every other matched
                ' row, the end month included, adds its full MonthDays; 15 Jan to 10 Mar gives 17
                ' + 28 + 31 = 76.
                If DateDiffAddOne = True Then
                    If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                        daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                        totalDays = totalDays + daysParam
                    Else
                        daysParam = CInt(aDr("MonthDays"))
                        totalDays = totalDays + daysParam
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same selection as getDays but counts inclusively at both ends: 15 Jan to 10 Mar
    ''' gives 17 + 28 + 10 = 55, and 5 Jan to 10 Jan gives 6. Only #1/1/1900# means an omitted
    ''' EndDate here; #12/30/1899# is taken as a real date.
    ''' </summary>
    Public Sub getNoOfDays(ByVal StartDate As Date, Optional ByVal EndDate As Date = #1/1/1900#, Optional ByVal DateDiffAddOne As Boolean = False)
        Dim tempDate As Date = #1/1/1900#
        Dim tempDate2 As Date = #1/1/1900#
        Dim filterByDate As String = ""
        Dim selectRows() As DataRow
        Dim dateByYearYear(1) As Integer
        Dim daysParam As Integer = 0
        Dim aDr As DataRow

        tempDate = StartDate

        If EndDate = #1/1/1900# Then
            tempDate2 = maxDate
        Else
            tempDate2 = EndDate
        End If

        filterByDate = "(MonthStart >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#)"

        selectRows = dtYear.Select(filterByDate)
        totalDays = 0

        For Each aDr In selectRows
            daysParam = 0
            If DateDiffAddOne = False Then
                If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate And _
                    (aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2) Then
                    daysParam = DateDiff(DateInterval.Day, tempDate, tempDate2) + 1
                    totalDays = totalDays + daysParam
                Else
                    If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                        daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                        totalDays = totalDays + daysParam
                    Else
                        If aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2 Then
                            ' The end month counts up to and including the end day, unlike
                            ' getDays.
                            daysParam = DateDiff(DateInterval.Day, CDate(aDr("MonthStart")), tempDate2) + 1
                            totalDays = totalDays + daysParam
                        Else
                            daysParam = CInt(aDr("MonthDays"))
                            totalDays = totalDays + daysParam
                        End If
                    End If
                End If
            Else
                ' DateDiffAddOne behaves as in getDays, so the end date does not trim the last
                ' month.
                If DateDiffAddOne = True Then
                    If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                        daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                        totalDays = totalDays + daysParam
                    Else
                        daysParam = CInt(aDr("MonthDays"))
                        totalDays = totalDays + daysParam
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Chooses the range from BonusType. Notional takes both dates as given, with no fallback for
    ''' an omitted EndDate. Right runs from StartDate, clamped to no earlier than minDate, to the
    ''' last loaded MonthEnd. Any other BonusType leaves both bounds at #1/1/1900#.
    ''' </summary>
    Public Sub getDays(ByVal StartDate As Date, ByVal DateDiffAddOne As Boolean, ByVal BonusType As String, Optional ByVal EndDate As Date = #1/1/1900#)
        Dim tempDate As Date = #1/1/1900#
        Dim tempDate2 As Date = #1/1/1900#
        Dim filterByDate As String = ""
        Dim selectRows() As DataRow
        Dim dateByYearYear(1) As Integer
        Dim daysParam As Integer = 0
        Dim aDr As DataRow

        Select Case BonusType
            Case "Notional"
                tempDate = StartDate
                tempDate2 = EndDate
            Case "Right"
                If StartDate > minDate Then
                    tempDate = StartDate
                Else
                    tempDate = minDate
                End If

                tempDate2 = maxDate
        End Select

        filterByDate = "(MonthStart >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#) " _
                     & "or (MonthStart <= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "# and MonthEnd >= #" & tempDate2.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#)"

        ' Rows are sorted by MonthStart. When none match, totalDays keeps its value from the
        ' previous call instead of being reset to 0.
        selectRows = dtYear.Select(filterByDate, "monthStart asc")
        If selectRows.Length > 0 Then
            totalDays = 0
            For Each aDr In selectRows
                daysParam = 0
                If DateDiffAddOne = False Then
                    ' Unlike the first getDays, a range inside one month counts the plain
                    ' difference with no raise to 1, so equal dates give 0.
                    If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate And _
                        (aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2) Then
                        daysParam = DateDiff(DateInterval.Day, tempDate, tempDate2)
                        totalDays = totalDays + daysParam
                    Else
                        If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                            daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                            totalDays = totalDays + daysParam
                        Else
                            If aDr("MonthStart") <= tempDate2 And aDr("MonthEnd") >= tempDate2 Then
                                daysParam = DateDiff(DateInterval.Day, CDate(aDr("MonthStart")), tempDate2)
                                totalDays = totalDays + daysParam
                            Else
                                daysParam = CInt(aDr("MonthDays"))
                                totalDays = totalDays + daysParam
                            End If
                        End If
                    End If
                Else
                    If DateDiffAddOne = True Then
                        If aDr("MonthStart") <= tempDate And aDr("MonthEnd") >= tempDate Then
                            daysParam = DateDiff(DateInterval.Day, tempDate, CDate(aDr("MonthEnd"))) + 1
                            totalDays = totalDays + daysParam
                        Else
                            daysParam = CInt(aDr("MonthDays"))
                            totalDays = totalDays + daysParam
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Load Period Year, Month and get MAX(Date) in Month
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadPeriodData()
        ' Requires ReportStartDate and ReportEndDate to be set. Dates go into #dd MMM yyyy#
        ' literals in the SQL text, and ordering by PeriodMonth.Id sets the row order that the
        ' first getDays and getNoOfDays iterate.
        Dim sqlPeriod As String = ""
        sqlPeriod = "SELECT PeriodYear.ID AS YearID, PeriodYear.FiscalYear, PeriodMonth.StartDate AS MonthStart, " _
                  & "PeriodMonth.EndDate AS MonthEnd, PeriodMonth.NoOfDays AS MonthDays " _
                  & "FROM PeriodYear INNER JOIN PeriodMonth ON PeriodYear.ID = PeriodMonth.YearID " _
                  & "WHERE(PeriodMonth.StartDate >= #" & Format(startDate, "dd MMM yyyy") & "# " _
                  & "And PeriodMonth.EndDate <= #" & Format(theDate, "dd MMM yyyy") & "#) " _
                  & "And (PeriodYear.StartDate <= #" & Format(theDate, "dd MMM yyyy") & "# " _
                  & "And PeriodYear.EndDate >= #" & Format(theDate, "dd MMM yyyy") & "#) " _
                  & "ORDER BY PeriodMonth.Id"

        dtYear = dtblMainWithName(sqlPeriod, "dtYear")
        ' With no month rows, Compute returns DBNull and CDate throws, so maxDate and
        ' totalDaysInYear are set only when at least one month loads.
        maxDate = CDate(dtYear.Compute("Max(MonthEnd)", ""))
        totalDaysInYear = CInt(dtYear.Compute("Sum(MonthDays)", ""))

    End Sub

    ''' <summary>
    ''' Lists every fiscal year with its rate, day count and dates in ID order; it needs no prior
    ''' state.
    ''' </summary>
    Public Function findPeriodYear() As DataTable
        Dim periodSQL As String = ""
        Dim periodYear As DataTable

        periodSQL = "SELECT FiscalYear, ID, NoOfDays, TaxRate, StartDate, EndDate,ReportDate,Description " _
              & "FROM PeriodYear ORDER BY ID"
        periodYear = dtblMainWithName(periodSQL, "PeriodYear")
        Return periodYear
    End Function

    ''' <summary>
    ''' Returns the quarters of the year in GetQYearID, labelled as Description followed by the
    ''' four-digit year of StartDate. The ID goes into the SQL as a number, so set GetQuarterID
    ''' first, or the default of 0 is used.
    ''' </summary>
    Public Function findQuarter() As DataTable
        Dim periodSQL As String = ""
        Dim YearlyData As DataTable

        periodSQL = "SELECT Description + + ' ' + format(StartDate, 'yyyy') as Description, ID, YearID, StartDate, EndDate, NoOfDays, ReportDate FROM PeriodQuarter Where YearID=" & GetQYearID & " order by ID"

        YearlyData = dtblMainWithName(periodSQL, "PeriodQuarter")
        Return YearlyData
    End Function

    ''' <summary>
    ''' Runs the same query as findQuarter.
    ''' </summary>
    Public Function findQuarter2() As DataTable
        Dim periodSQL As String = ""
        Dim YearlyData As DataTable

        periodSQL = "SELECT Description + + ' ' + format(StartDate, 'yyyy') as Description, ID, YearID, StartDate, EndDate, NoOfDays, ReportDate FROM PeriodQuarter Where YearID=" & GetQYearID & " order by ID"

        YearlyData = dtblMainWithName(periodSQL, "PeriodQuarter")
        Return YearlyData
    End Function

    ''' <summary>
    ''' Returns the months of the year in GetMYearID, labelled as in findQuarter and carrying
    ''' QuarterID for each month.
    ''' </summary>
    Public Function findMonth() As DataTable
        Dim periodSQL As String = ""
        Dim YearlyData As DataTable

        periodSQL = "SELECT PeriodMonth.Description + ' ' + format(StartDate, 'yyyy') as Description, Id, YearID, QuarterID, StartDate, EndDate, NoOfDays FROM PeriodMonth Where YearID=" & GetMYearID & " order by ID"

        YearlyData = dtblMainWithName(periodSQL, "PeriodMonth")
        Return YearlyData
    End Function

    ''' <summary>
    ''' Returns every month of the GetMYearID year, exactly as findMonth does.
    ''' </summary>
    Public Function findPreviousMonth() As DataTable
        Dim periodSQL As String = ""
        Dim YearlyData As DataTable

        periodSQL = "SELECT PeriodMonth.Description + ' ' + format(StartDate, 'yyyy') as Description, Id, YearID, QuarterID, StartDate, EndDate, NoOfDays FROM PeriodMonth Where YearID=" & GetMYearID & " order by ID"

        YearlyData = dtblMainWithName(periodSQL, "PeriodMonth")
        Return YearlyData
    End Function

End Class
