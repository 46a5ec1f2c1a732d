' Runs the discounted loan stock dividend schedule calculations for the periods picked on the
' report parameter form and reports whether every calculation succeeded. CheckDLSDividend loads
' the sub-category rows for the chosen date range through EPSLibrary.GetSubCat. For each row that
' is still live in a selected period, it asks EPSLibrary for a month, quarter or year
' payment-dividend schedule. The checked period radio button sets that granularity; for
' year-to-date, intPnLReportType sets it. Period ids come from the form's arSelectedYrID list, and
' a second, comparison period is processed only when cuStartDate and coStartDate differ.
Imports System.Data.SqlClient

Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False as soon as any schedule call returns False, so later rows and periods are left
    ''' unprocessed. Returns True when every applicable call succeeds or when GetSubCat yields no
    ''' rows. strType is only passed through to GetSubCat.
    ''' </summary>
    Private Function CheckDLSDividend(ByVal strType As String) As Boolean
        Dim IntsYr As Short
        Dim intYearID As Integer
        Dim StartDate, StartDate1, StartDate2, StartDate3 As String
        Dim dtSubCat As DataTable

        Dim intYearID1 As Integer
        Dim StartDate01, StartDate11, StartDate21, StartDate31 As String

        ' When the two start-date boxes differ, the fetch starts from coStartDate instead of
        ' cuStartDate. Both cases end at cuEndDate.
        If cuStartDate.Text <> coStartDate.Text Then
            dtSubCat = EPSLibrary.GetSubCat(strType, coStartDate.Text, cuEndDate.Text)
        Else
            dtSubCat = EPSLibrary.GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If
        With dtSubCat
            If .Rows.Count > 0 Then
                ' Index 0 of arSelectedYrID is the main period id. Index 1 goes to every schedule
                ' call as its last argument, and index 2 or 3 holds the comparison period id.
                intYearID = arSelectedYrID.Item(0)
                ' Differing start dates switch on the comparison period. Each branch in this block
                ' checks intYearID1 right after intYearID, so a row can be scheduled for neither,
                ' one or both periods.
                If cuStartDate.Text <> coStartDate.Text Then
                    ' If none of the four period buttons is checked, no branch runs and the method
                    ' still returns True.
                    If rdbYearToDate.Checked = True Then
                        ' Year-to-date comparison takes its second id from index 3, while the
                        ' yearly, quarterly and monthly comparisons take it from index 2.
                        intYearID1 = arSelectedYrID.Item(3)
                        ' For year-to-date, an Adj report type works in months and any other type
                        ' works in quarters.
                        If intPnLReportType = enuRecType.Adj Then
                            ' VB's And does not short-circuit, so CDate runs on ExpiryDate for
                            ' every row. Each row therefore needs a convertible ExpiryDate even
                            ' when its period id test already fails.
                            For IntsYr = 0 To .Rows.Count - 1 Step 1
                                ' Every loop uses the same filter. A row is scheduled for a period
                                ' only if the period id is at or after the row's own MonthID,
                                ' QuarterID or YearID, and the period's start date falls on or
                                ' before the row's ExpiryDate. With period id 24, a row with
                                ' MonthID 20 that expires after that period starts is scheduled. A
                                ' row with MonthID 30, or one that expired before the period
                                ' starts, is skipped.
                                StartDate = EPSLibrary.getStartDate("month", intYearID)
                                '28 Jan 2013
                                If intYearID >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    ' The "DisCounted" tag and the row's ID and Name tell the
                                    ' schedule call what to compute; a False result ends the whole
                                    ' check at once.
                                    If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                                ' Same filter for the comparison period, evaluated independently
                                ' of the result for intYearID.
                                StartDate1 = EPSLibrary.getStartDate("month", intYearID1)
                                '28 Jan 2013
                                If intYearID1 >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate1) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID1, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                            Next  'for year looping
                        Else
                            ' Quarterly form of the year-to-date comparison loop: rows are matched
                            ' on QuarterID and scheduled through CalQtrPayDividendSchedule.
                            For IntsYr = 0 To .Rows.Count - 1 Step 1
                                ' The start date depends only on the period id, so this call
                                ' returns the same value on every pass of the loop.
                                StartDate2 = EPSLibrary.getStartDate("quarter", intYearID)
                                '28 Jan 2013
                                If intYearID >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate2) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                                StartDate3 = EPSLibrary.getStartDate("quarter", intYearID1)
                                '28 Jan 2013
                                If intYearID1 >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate3) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID1, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                            Next  'for year looping
                        End If
                    ElseIf rdbYearly.Checked = True Then
                        ' Yearly comparison: period ids are compared with YearID, and schedules
                        ' come from CalPayDivSchedule.
                        intYearID1 = arSelectedYrID.Item(2)
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate01 = EPSLibrary.getStartDate("year", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("YearID") And CDate(StartDate01) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                            StartDate11 = EPSLibrary.getStartDate("year", intYearID1)
                            '28 Jan 2013
                            If intYearID1 >= .Rows(IntsYr).Item("YearID") And CDate(StartDate11) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalPayDivSchedule("DisCounted", intYearID1, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next
                    ElseIf rdbQuarter.Checked = True Then
                        ' Quarterly comparison, using the same index 2 comparison id as the yearly
                        ' branch.
                        intYearID1 = arSelectedYrID.Item(2)
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate21 = EPSLibrary.getStartDate("quarter", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate21) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If

                            StartDate31 = EPSLibrary.getStartDate("quarter", intYearID1)
                            '28 Jan 2013
                            If intYearID1 >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate31) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID1, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next  'for year looping
                    ElseIf rdbMonth.Checked = True Then
                        ' Monthly comparison. It reuses StartDate21 and StartDate31, which only
                        ' hold the value for the test right after each call.
                        intYearID1 = arSelectedYrID.Item(2)
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate21 = EPSLibrary.getStartDate("month", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate21) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                            StartDate31 = EPSLibrary.getStartDate("month", intYearID1)
                            '28 Jan 2013
                            If intYearID1 >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate31) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID1, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next  'for year looping
                    End If
                Else
                    ' Single-period case. It has the same four branches as above, but only
                    ' intYearID is checked, so indices 2 and 3 of arSelectedYrID are never read
                    ' here.
                    If rdbYearToDate.Checked = True Then
                        ' As in the comparison case, Adj year-to-date reports are scheduled
                        ' monthly and all other types quarterly.
                        If intPnLReportType = enuRecType.Adj Then
                            For IntsYr = 0 To .Rows.Count - 1 Step 1
                                StartDate1 = EPSLibrary.getStartDate("month", intYearID)
                                '28 Jan 2013
                                If intYearID >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate1) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                            Next  'for year looping
                        Else
                            For IntsYr = 0 To .Rows.Count - 1 Step 1
                                StartDate2 = EPSLibrary.getStartDate("quarter", intYearID)
                                '28 Jan 2013
                                If intYearID >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate2) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                    If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                                End If
                            Next  'for year looping
                        End If
                    ElseIf rdbYearly.Checked = True Then
                        ' Yearly single period: YearID is the lower bound and CalPayDivSchedule
                        ' builds the schedule.
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate01 = EPSLibrary.getStartDate("year", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("YearID") And CDate(StartDate01) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next
                    ElseIf rdbQuarter.Checked = True Then
                        ' Quarterly single period: QuarterID is the lower bound and
                        ' CalQtrPayDividendSchedule builds the schedule.
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate21 = EPSLibrary.getStartDate("quarter", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("QuarterID") And CDate(StartDate21) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.CalQtrPayDividendSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next  'for year looping
                    ElseIf rdbMonth.Checked = True Then
                        ' Monthly single period: MonthID is the lower bound and
                        ' calMonPayDivSchedule builds the schedule.
                        For IntsYr = 0 To .Rows.Count - 1 Step 1
                            StartDate2 = EPSLibrary.getStartDate("month", intYearID)
                            '28 Jan 2013
                            If intYearID >= .Rows(IntsYr).Item("MonthID") And CDate(StartDate2) <= CDate(.Rows(IntsYr).Item("ExpiryDate")) Then
                                If EPSLibrary.calMonPayDivSchedule("DisCounted", intYearID, .Rows(IntsYr).Item("ID"), .Rows(IntsYr).Item("Name"), arSelectedYrID.Item(1)) = False Then Return False
                            End If
                        Next  'for year looping
                    End If
                End If
            End If
        End With
        ' Reached when there were no rows, when no row passed the filter for any selected period,
        ' or when every schedule call returned True.
        Return True
    End Function

End Class
