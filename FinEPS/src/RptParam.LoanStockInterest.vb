' Decides whether loan stock payment schedules can be built for the report's selected periods. It
' fetches the category rows of a given type for the chosen date range and hands each row that is
' active in a period to a month, quarter or year schedule calculator. The form's radio buttons set
' the period granularity, the report type chooses month or quarter for year to date, and the
' period IDs come from arSelectedYrID. When the current and comparison start dates differ, every
' active row is processed for both a from and a to period; otherwise only the from period is used.
' The first calculator call that returns False stops the work and makes the result False.
Imports System.Data.SqlClient

Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the fetched table is empty, when no matching period radio button is
    ''' checked, or when every calculator call succeeds. It returns False as soon as one call fails,
    ''' leaving later rows and periods unprocessed. strType is passed straight to GetSubCat to
    ''' select the rows.
    ''' </summary>
    Private Function CheckLSDividend(ByVal strType As String) As Boolean
        Dim rsSubCat As DataTable
        ' intFromYearID always holds arSelectedYrID.Item(0). intToYearID is set only in the
        ' comparative branch, from Item(3) for year to date and from Item(2) for yearly, quarterly
        ' or monthly.
        Dim intFromYearID, intToYearID As Integer
        ' The loop counter is Int16, so the row count minus one must fit within 32767.
        Dim i As Int16
        Dim strStart1, strStart2, strStart3, strStart4 As String

        ' When current start and comparison start differ, entries are fetched from the comparison
        ' start to the current end, so one lookup covers both periods.
        If cuStartDate.Text <> coStartDate.Text Then 'Comparative
            rsSubCat = GetSubCat(strType, coStartDate.Text, cuEndDate.Text)
        Else
            rsSubCat = GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If


        With rsSubCat
            ' When the lookup returns no rows, nothing is calculated and the method falls through
            ' to return True.
            If .Rows.Count > 0 Then
                intFromYearID = arSelectedYrID.Item(0)
                If cuStartDate.Text <> coStartDate.Text Then 'Comparative
                    ' Year to date pairs the from ID with Item(3), while the yearly, quarterly and
                    ' monthly modes below pair it with Item(2).
                    If Me.rdbYearToDate.Checked Then 'year to date
                        intToYearID = arSelectedYrID.Item(3)

                        ' For year to date, an Adj report type works in months and any other type
                        ' works in quarters, so the ID column checked switches between MonthID and
                        ' QuarterID.
                        If intPnLReportType = enuRecType.Adj Then
                            For i = 0 To rsSubCat.Rows.Count - 1
                                ' getStartDate depends only on the granularity and the period ID,
                                ' not on the row, so this value is the same on every pass of the
                                ' loop.
                                strStart1 = getStartDate("month", intFromYearID)
                                ' A row is active in a period when its MonthID is at or before the
                                ' period ID and its ExpiryDate is not before the period's start
                                ' date. For example, with from ID 7, a row with MonthID 5 expiring
                                ' after the start of period 7 is calculated, while a row with
                                ' MonthID 9 is skipped. VB And does not short-circuit, so CDate on
                                ' ExpiryDate is evaluated for every row and must succeed.
                                If (intFromYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                    ' Every calculator call receives the tag "loanStock", the
                                    ' period ID, the row's ID and Name, and
                                    ' arSelectedYrID.Item(1). A False result is passed straight
                                    ' back to the caller.
                                    If calMonPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If

                                ' The to period is checked against the same row within the same
                                ' iteration, so a row's from and to schedules are both attempted
                                ' before the next row is looked at.
                                strStart2 = getStartDate("month", intToYearID)
                                If (intToYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart2) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                    If calMonPayDivSchedule("loanStock", intToYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        Else 'quarterly
                            ' Applies the same activity test as the monthly loop, but against
                            ' QuarterID and the quarter start date, with CalQtrPayDividendSchedule
                            ' doing the work.
                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart1 = getStartDate("quarter", intFromYearID)
                                If intFromYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("Expirydate")) Then
                                    If CalQtrPayDividendSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If

                                strStart2 = getStartDate("quarter", intToYearID)
                                If intToYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart2) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                    If CalQtrPayDividendSchedule("loanStock", intToYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        End If

                    ElseIf Me.rdbYearly.Checked Then 'anually
                        ' Yearly comparison tests YearID against the year start date, and
                        ' CalPayDivSchedule builds the schedule for both periods.
                        intToYearID = arSelectedYrID.Item(2)

                        For i = 0 To rsSubCat.Rows.Count - 1
                            strStart1 = getStartDate("year", intFromYearID)
                            If intFromYearID >= rsSubCat.Rows(i).Item("YearID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                If CalPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                            strStart2 = getStartDate("year", intToYearID)
                            If intToYearID >= rsSubCat.Rows(i).Item("YearID") And CDate(strStart2) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                If CalPayDivSchedule("loanStock", intToYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If
                        Next

                    ElseIf Me.rdbQuarter.Checked Then 'quarterly
                        ' Quarterly comparison repeats the quarter test from the year to date
                        ' branch, but the to ID comes from Item(2).
                        intToYearID = arSelectedYrID.Item(2)

                        For i = 0 To rsSubCat.Rows.Count - 1
                            strStart1 = getStartDate("quarter", intFromYearID)
                            If intFromYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                If CalQtrPayDividendSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                            strStart2 = getStartDate("quarter", intToYearID)
                            If intToYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart2) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                If CalQtrPayDividendSchedule("loanStock", intToYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If
                        Next

                    ElseIf Me.rdbMonth.Checked Then 'monthly
                        ' Monthly comparison, where strStart3 and strStart4 hold the from and to
                        ' month start dates.
                        intToYearID = arSelectedYrID.Item(2)

                        For i = 0 To rsSubCat.Rows.Count - 1
                            strStart3 = getStartDate("month", intFromYearID)
                            If (intFromYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart3) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                If calMonPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If

                            strStart4 = getStartDate("month", intToYearID)
                            If (intToYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart4) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                If calMonPayDivSchedule("loanStock", intToYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                    Return False
                                End If
                            End If
                        Next
                    End If
                Else 'normal
                    ' Without a comparison period only intFromYearID is used, so each active row
                    ' gets at most one schedule call.
                    intFromYearID = arSelectedYrID.Item(0)

                    If Me.rdbYearToDate.Checked Then 'year to date

                        ' Makes the same Adj-means-months, otherwise-quarters choice as the
                        ' comparative year to date branch, but without a to period.
                        If intPnLReportType = enuRecType.Adj Then
                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart1 = getStartDate("month", intFromYearID)
                                If (intFromYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                    If calMonPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        Else 'quarterly
                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart1 = getStartDate("quarter", intFromYearID)
                                If intFromYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                    If CalQtrPayDividendSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        End If
                    Else
                        ' If none of yearly, quarterly or monthly is checked here, no row is
                        ' processed and the method returns True.
                        If Me.rdbYearly.Checked Then 'anually

                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart1 = getStartDate("year", intFromYearID)
                                If intFromYearID >= rsSubCat.Rows(i).Item("YearID") And CDate(strStart1) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                    If CalPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        ElseIf rdbQuarter.Checked Then 'quarterly
                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart2 = getStartDate("quarter", intFromYearID)
                                If intFromYearID >= rsSubCat.Rows(i).Item("QuarterID") And CDate(strStart2) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate")) Then
                                    If CalQtrPayDividendSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        ElseIf Me.rdbMonth.Checked Then 'monthly

                            For i = 0 To rsSubCat.Rows.Count - 1
                                strStart3 = getStartDate("month", intFromYearID)
                                If (intFromYearID >= rsSubCat.Rows(i).Item("MonthID") And CDate(strStart3) <= CDate(rsSubCat.Rows(i).Item("ExpiryDate"))) Then
                                    If calMonPayDivSchedule("loanStock", intFromYearID, rsSubCat.Rows(i).Item("ID"), rsSubCat.Rows(i).Item("Name"), arSelectedYrID.Item(1)) = False Then
                                        Return False
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If

            End If
        End With

        ' Only clears the local reference; the Return False paths leave without reaching it.
        rsSubCat = Nothing

        ' Reached when every attempted calculator call succeeded or when none was attempted.
        Return True
    End Function

End Class
