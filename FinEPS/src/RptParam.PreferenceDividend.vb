' Decides whether preference-share dividend schedules can be built for the periods selected on the
' report form, and fails the check as soon as one schedule build fails. It fetches the share rows
' through GetSubCat, chooses month, quarter or year handling from the form's radio buttons, and
' calls the matching schedule routine for each share still in force in a chosen period. Period IDs
' come from arSelectedYrID, which must be filled first: index 0 is always processed, and index 2
' or 3 only when cuStartDate and coStartDate differ. Index 1 goes to every schedule call.
Imports System.Math
Imports System.Data.SqlClient
Imports FinEPS.EPSLibrary

Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the selected period IDs, read by position. Index 0 is the main period, index 1 is
    ''' passed to every schedule call, index 2 is the second period for yearly, quarterly and
    ''' monthly views, and index 3 is the second period for year-to-date.
    ''' </summary>
    Private arSelectedYrID As System.Collections.ArrayList
    ''' <summary>
    ''' Compared with enuRecType.Adj in the year-to-date branches. When it equals Adj, schedules are
    ''' built per month; otherwise they are built per quarter.
    ''' </summary>
    Private intPnLReportType As Short

    ''' <summary>
    ''' Its text is the end of the date range sent to GetSubCat.
    ''' </summary>
    Friend WithEvents cuEndDate As System.Windows.Forms.TextBox

#Region "Pref Divident"
    ''' <summary>
    ''' Returns False on the first schedule routine that reports failure, and True otherwise. An
    ''' empty result from GetSubCat also returns True, and so does a state where no period radio
    ''' button is checked.
    ''' </summary>
    Private Function CheckPrefDividend(ByVal strType As String) As Boolean
        Dim dt As DataTable
        Dim intExpYr, intFrmYr As Integer
        Dim strMth1, strMth2, strQtr1, strQtr2, strYr1, strYr2, strYear2 As String
        Dim tb As DataTable
        Dim intCtr As Short

        ' When the two start texts differ, the range begins at coStartDate so that the rows also
        ' cover the second period handled below.
        If cuStartDate.Text <> coStartDate.Text Then
            dt = GetSubCat(strType, coStartDate.Text, cuEndDate.Text)
        Else
            ' When the start texts match, only one period is processed, so the query range begins
            ' at cuStartDate.
            dt = GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If
        ' tb and dt refer to the same table, and every read below goes through tb.
        tb = dt
        ' With no rows, all branches are skipped and the function returns True.
        If tb.Rows.Count > 0 Then
            ' This period is checked in every branch, whether or not the two start dates match.
            intExpYr = CInt(arSelectedYrID.Item(0))
            ' Two periods are checked only when the start dates differ. The Else branch repeats
            ' the same tests for intExpYr alone.
            If cuStartDate.Text <> coStartDate.Text Then
                If rdbYearToDate.Checked Then
                    ' Year-to-date takes its second period from index 3, while the other views
                    ' take it from index 2.
                    intFrmYr = CInt(arSelectedYrID.Item(3))
                    ' Adj year-to-date walks month IDs and calls the monthly schedule. Any other
                    ' report type walks quarter IDs and calls the quarterly schedule.
                    If intPnLReportType = enuRecType.Adj Then
                        For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                            strMth1 = getStartDate("month", intExpYr)
                            ' A share qualifies when its start MonthID is at or before the period
                            ' and its ExpiryDate is not before the period's start date. For
                            ' example, MonthID 5 against period 8 passes if the expiry falls on or
                            ' after the start of period 8. VB's And does not short-circuit, so
                            ' ExpiryDate must convert with CDate on every row, even when the ID
                            ' test fails.
                            If intExpYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strMth1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                ' Each row passes its own ID and Name with "prefShare". Any False
                                ' from the routine ends the whole check with False, and later rows
                                ' are not processed.
                                If calMonPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If
                            ' The second period gets the same test as the first, inside the same
                            ' row loop. Within each row, the two schedule calls alternate between
                            ' the periods.
                            strYear2 = getStartDate("month", intFrmYr)
                            If intFrmYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strYear2) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                If calMonPayDivSchedule("prefShare", intFrmYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If
                        Next
                    Else
                        ' Non-Adj year-to-date uses the same two-period pattern, comparing against
                        ' QuarterID and quarter start dates.
                        For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                            strQtr1 = getStartDate("quarter", intExpYr)
                            If intExpYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                If CalQtrPayDividendSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                            strQtr2 = getStartDate("quarter", intFrmYr)
                            If intFrmYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr2) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                If CalQtrPayDividendSchedule("prefShare", intFrmYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                        Next
                    End If
                ElseIf rdbYearly.Checked Then
                    ' Yearly view compares YearID with year start dates and calls
                    ' CalPayDivSchedule for both periods.
                    intFrmYr = CInt(arSelectedYrID.Item(2))
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strYr1 = getStartDate("year", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("YearID") And CDate(strYr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                        strYr2 = getStartDate("year", intFrmYr)
                        If intFrmYr >= tb.Rows(intCtr).Item("YearID") And CDate(strYr2) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalPayDivSchedule("prefShare", intFrmYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                    Next
                ElseIf rdbQuarter.Checked Then
                    ' Quarterly view runs the same quarter logic as non-Adj year-to-date, but its
                    ' second period comes from index 2.
                    intFrmYr = CInt(arSelectedYrID.Item(2))
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strQtr1 = getStartDate("quarter", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalQtrPayDividendSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                        strQtr2 = getStartDate("quarter", intFrmYr)
                        If intFrmYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr2) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalQtrPayDividendSchedule("prefShare", intFrmYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                    Next
                ElseIf rdbMonth.Checked Then
                    ' Monthly view runs the same month logic as Adj year-to-date, but its second
                    ' period comes from index 2.
                    intFrmYr = CInt(arSelectedYrID.Item(2))
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strMth1 = getStartDate("month", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strMth1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If calMonPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                        strMth2 = getStartDate("month", intFrmYr)
                        If intFrmYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strMth2) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If calMonPayDivSchedule("prefShare", intFrmYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If

                    Next

                End If

            Else
                ' This branch handles the single-period case. It re-reads index 0 and leaves
                ' indexes 2 and 3 unused.
                intExpYr = CInt(arSelectedYrID.Item(0))
                ' The year-to-date split matches the two-period branch: Adj goes monthly and any
                ' other type goes quarterly.
                If rdbYearToDate.Checked Then
                    If intPnLReportType = enuRecType.Adj Then
                        For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year

                            strMth1 = getStartDate("month", intExpYr)
                            If intExpYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strMth1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                If calMonPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                        Next
                    Else
                        For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year

                            strQtr1 = getStartDate("quarter", intExpYr)
                            If intExpYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                                If CalQtrPayDividendSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                        Next
                    End If
                ElseIf rdbYearly.Checked Then
                    ' Yearly, quarterly and monthly views below each make one schedule call per
                    ' qualifying row.
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strYr1 = getStartDate("year", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("YearID") And CDate(strYr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If
                    Next
                ElseIf rdbQuarter.Checked Then
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strQtr1 = getStartDate("quarter", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("QuarterID") And CDate(strQtr1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If CalQtrPayDividendSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If
                    Next

                ElseIf rdbMonth.Checked Then
                    For intCtr = 0 To tb.Rows.Count - 1 'get all pref share within year
                        strMth1 = getStartDate("month", intExpYr)
                        If intExpYr >= tb.Rows(intCtr).Item("MonthID") And CDate(strMth1) <= CDate(tb.Rows(intCtr).Item("ExpiryDate")) Then
                            If calMonPayDivSchedule("prefShare", intExpYr, tb.Rows(intCtr).Item("ID"), tb.Rows(intCtr).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                Return False
                            End If
                        End If
                    Next
                End If
            End If
        End If
        ' Only the local reference is cleared here, and dt still refers to the same table.
        tb = Nothing

        ' This line is reached only if no schedule call returned False.
        Return True
    End Function
#End Region

End Class
