' Before a fiscal-statement report runs, checks each loan-stock sub-category for schedule rows
' returned by the zero-amount lookups, and asks the user whether to go on. CheckLSDividendZeroAmt
' loads the sub-categories for the form's date range with GetSubCat, picks a lookup by the chosen
' period option, and turns the matching schedule rows into a Yes/No prompt per sub-category. It
' reads shared form state (the date text boxes, the radio buttons, intPnLReportType and
' arSelectedYrID), which must be set before the call. A No answer ends the check with False;
' otherwise it returns True.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

#Region "Fiscal Statement Function"

    ''' <summary>
    ''' Returns False as soon as the user answers No to any prompt and True otherwise. That includes
    ''' the case with no sub-categories and the case with none of the four period radio buttons
    ''' checked. strType has no declared type and is passed unchanged to GetSubCat, so it selects
    ''' which sub-categories are loaded.
    ''' </summary>
    Private Function CheckLSDividendZeroAmt(ByVal strType) As Boolean
        Dim dtSubCat As DataTable
        ' The test compares the text of the two boxes, not parsed dates, so the same date written
        ' two ways still takes the two-period path. When the starts differ, the range is widened
        ' to begin at coStartDate, so sub-categories from both the comparison and the current
        ' period are loaded together.
        If cuStartDate.Text <> coStartDate.Text Then
            'Different Year From Between Period
            dtSubCat = GetSubCat(strType, coStartDate.Text, cuEndDate.Text)

        Else
            ' With equal starts only the current range is read, and the second (comparison) checks
            ' further down are never run.
            dtSubCat = GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If
        ' Every later step reads this one table, so a sub-category missing from GetSubCat's result
        ' is never checked for zero-amount periods.
        With dtSubCat
            ' An empty table skips all checks and falls through to Return True without any prompt.
            If .Rows.Count > 0 Then
                ' monID is declared with no type, so it holds whatever arSelectedYrID returns, and
                ' its >= comparisons with row values are resolved at run time. eMonID is used only
                ' in the single-period year-to-date branch.
                Dim intYrID, sYrID, eYrID, eMonID As Integer, monID
                Dim x As Short
                ' Slot 0 is the selected id that bounds every first check. It is compared with
                ' MonthID, QuarterID or YearID depending on the option, so it has to be an id of
                ' the same kind as the column used.
                intYrID = CInt(arSelectedYrID(0))

                ' In this two-period branch each option runs two checks per sub-category, one
                ' bounded by intYrID and one by monID. A sub-category can therefore raise two
                ' prompts in a row.
                If cuStartDate.Text <> coStartDate.Text Then
                    ' Year-to-date reads three more slots of arSelectedYrID. Slots 2 and 0 bound
                    ' the first lookup, and slots 5 and 3 bound the second.
                    If rdbYearToDate.Checked = True Then
                        sYrID = arSelectedYrID(2)
                        eYrID = arSelectedYrID(5)
                        monID = arSelectedYrID(3)
                        ' The Adj report type is checked month by month against MonthID. Every
                        ' other type uses the quarterly lookup and QuarterID.
                        If intPnLReportType = enuRecType.Adj Then
                            ' Sub-categories are visited in the row order GetSubCat returned, so
                            ' that is also the order of the prompts.
                            For x = 0 To .Rows.Count - 1
                                ' The first check covers only sub-categories whose MonthID is at
                                ' or below the selected id. For example, with intYrID 14, a row
                                ' with MonthID 15 is skipped here but may still be caught by the
                                ' monID check below.
                                If intYrID >= .Rows(x)("MonthID") Then

                                    ' The lookup gets the sub-category ID, the pair sYrID and
                                    ' intYrID, and the sub-category's own MonthID. One DataTable
                                    ' of schedule periods comes back for this sub-category only.
                                    Dim dtYTDMonPayDivZeroAmt As DataTable = GetYTDMonPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), sYrID, intYrID, .Rows(x)("MonthID"))
                                    ' No schedule rows means nothing to report for this pass, and
                                    ' the loop moves on without a prompt.
                                    If dtYTDMonPayDivZeroAmt.Rows.Count > 0 Then
                                        ' Entries are stored at the schedule row position i, not
                                        ' at the count y. The array has one slot per schedule
                                        ' row, and skipped rows leave gaps.
                                        Dim arrzeroAmt(dtYTDMonPayDivZeroAmt.Rows.Count - 1) As String
                                        ' The message opens with a header built from the "int" key
                                        ' and the sub-category Name. Each reported period is then
                                        ' added on its own line.
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        ' y counts only the periods that pass the date filter,
                                        ' while i walks every schedule row.
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDMonPayDivZeroAmt.Rows.Count - 1
                                            ' Only periods that start before the sub-category's
                                            ' ExpiryDate are reported. With three periods starting
                                            ' in months one, two and three and expiry mid-month
                                            ' two, rows 0 and 1 pass and y ends at 2. CDate cannot
                                            ' convert DBNull, so both date columns must hold
                                            ' values.
                                            If CDate(dtYTDMonPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                ' Each line reads as month description, fiscal year,
                                                ' then "on" and the quarter value, for example "Mar
                                                ' 2023 on Q1", from the three schedule columns.
                                                arrzeroAmt(i) = dtYTDMonPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDMonPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDMonPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        ' The closing text is appended even when nothing passed
                                        ' the filter. In that case the message is simply never
                                        ' shown.
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        ' A prompt needs at least one reported period. Schedule
                                        ' rows that all start on or after the expiry produce no
                                        ' prompt.
                                        If y > 0 Then
                                            ' DefaultButton2 makes No the default, so pressing
                                            ' Enter stops the report. Yes runs the empty branch
                                            ' and the loop continues with the next check.
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                ' Returning here leaves every later sub-category and
                                                ' pass unchecked, so one No cancels the whole check.
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' This second check uses the same sub-category row again, now
                                ' bounded by monID (slot 3), and runs whether or not the first
                                ' check prompted.
                                If monID >= .Rows(x)("MonthID") Then
                                    ' Here the pair is eYrID and monID, taken from arSelectedYrID
                                    ' slots 5 and 3, instead of the first pass's slots 2 and 0.
                                    Dim dtYTDMonPayDivZeroAmt As DataTable = GetYTDMonPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), eYrID, monID, .Rows(x)("MonthID"))
                                    If dtYTDMonPayDivZeroAmt.Rows.Count > 0 Then
                                        Dim arrzeroAmt(dtYTDMonPayDivZeroAmt.Rows.Count - 1) As String
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDMonPayDivZeroAmt.Rows.Count - 1
                                            ' The filter, message format and prompt are the same
                                            ' as in the first pass, so the user sees the same
                                            ' header again for this sub-category if both passes
                                            ' find periods.
                                            If CDate(dtYTDMonPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                arrzeroAmt(i) = dtYTDMonPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDMonPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDMonPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        If y > 0 Then
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                ' A No on this second prompt also ends the whole
                                                ' check at once.
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' For non-Adj year-to-date, the sub-categories are screened by
                            ' QuarterID instead of MonthID.
                            For x = 0 To .Rows.Count - 1
                                ' The bound is compared with QuarterID here, but the lookup below
                                ' is still given the row's MonthID as its last argument.
                                If intYrID >= .Rows(x)("QuarterID") Then

                                    ' GetYTDQtrPayDivScheduleZeroAmt takes the same argument order
                                    ' as the monthly year-to-date lookup, with sYrID and intYrID
                                    ' as the bounds.
                                    Dim dtYTDQtrPayDivZeroAmt As DataTable = GetYTDQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), sYrID, intYrID, .Rows(x)("MonthID"))
                                    If dtYTDQtrPayDivZeroAmt.Rows.Count > 0 Then
                                        Dim arrzeroAmt(dtYTDQtrPayDivZeroAmt.Rows.Count - 1) As String
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDQtrPayDivZeroAmt.Rows.Count - 1
                                            ' The expiry filter is the same as in the monthly
                                            ' path, so only the row set returned by the quarterly
                                            ' lookup differs.
                                            If CDate(dtYTDQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                arrzeroAmt(i) = dtYTDQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDQtrPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        If y > 0 Then
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' The second quarterly pass is bounded by monID against QuarterID,
                                ' which mirrors the monthly second pass above.
                                If monID >= .Rows(x)("QuarterID") Then
                                    ' This call reuses eYrID and monID, so all three year-to-date
                                    ' slots 3, 5 and 2 are needed even for quarterly data.
                                    Dim dtYTDQtrPayDivZeroAmt As DataTable = GetYTDQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), eYrID, monID, .Rows(x)("MonthID"))
                                    If dtYTDQtrPayDivZeroAmt.Rows.Count > 0 Then
                                        Dim arrzeroAmt(dtYTDQtrPayDivZeroAmt.Rows.Count - 1) As String
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDQtrPayDivZeroAmt.Rows.Count - 1
                                            If CDate(dtYTDQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                arrzeroAmt(i) = dtYTDQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDQtrPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        If y > 0 Then
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If

                    ElseIf rdbYearly.Checked = True Then
                        ' For the yearly option, monID comes from slot 2, not slot 3 as in
                        ' year-to-date. The same variable therefore means a different slot
                        ' depending on the option.
                        monID = arSelectedYrID(2)
                        For x = 0 To .Rows.Count - 1
                            ' Yearly screening compares the selected id with the sub-category's
                            ' YearID.
                            If intYrID >= .Rows(x)("YearID") Then

                                ' GetPayDivScheduleZeroAmt takes a single period id instead of a
                                ' pair, here intYrID, plus the row's MonthID.
                                Dim dtPayDivZeroAmt As DataTable = GetPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtPayDivZeroAmt.Rows.Count - 1
                                        ' Periods that start on or after the sub-category's
                                        ' ExpiryDate are left out of the message and the count.
                                        If CDate(dtPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    ' When y is 0 the assembled message is dropped and no prompt
                                    ' appears for this pass.
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                            ' The second yearly pass repeats the YearID screen with monID from
                            ' slot 2.
                            If monID >= .Rows(x)("YearID") Then
                                ' The same lookup is used with monID as the single id, so both
                                ' years in the range are queried for this sub-category.
                                Dim dtPayDivZeroAmt As DataTable = GetPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), monID, .Rows(x)("MonthID"))
                                If dtPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            ' A No here stops the check before any later
                                            ' sub-category is looked at.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    ElseIf rdbQuarter.Checked = True Then
                        ' As with yearly, the quarterly option takes its second bound from slot 2.
                        monID = arSelectedYrID(2)
                        For x = 0 To .Rows.Count - 1
                            ' Quarterly screening compares the selected id with QuarterID. The
                            ' lookup below still takes MonthID.
                            If intYrID >= .Rows(x)("QuarterID") Then

                                ' GetQtrPayDivScheduleZeroAmt is queried once per sub-category for
                                ' the selected quarter id intYrID.
                                Dim dtQtrPayDivZeroAmt As DataTable = GetQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtQtrPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtQtrPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtQtrPayDivZeroAmt.Rows.Count - 1
                                        ' As in the other passes, a period counts only if it
                                        ' starts strictly before the expiry. A period starting on
                                        ' the expiry date itself is not listed.
                                        If CDate(dtQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtQtrPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                            ' The second quarterly pass checks the same sub-category against the
                            ' monID quarter.
                            If monID >= .Rows(x)("QuarterID") Then
                                ' Only the period id changes from the first quarterly call, so the
                                ' header and format of the two prompts look the same.
                                Dim dtQtrPayDivZeroAmt As DataTable = GetQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), monID, .Rows(x)("MonthID"))
                                If dtQtrPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtQtrPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtQtrPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtQtrPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    ElseIf rdbMonth.Checked = True Then
                        ' The monthly option also reads slot 2 as the second bound for monID.
                        monID = arSelectedYrID(2)
                        For x = 0 To .Rows.Count - 1
                            ' Monthly screening compares the selected id with MonthID. That is the
                            ' same column passed to the lookup.
                            If intYrID >= .Rows(x)("MonthID") Then

                                ' GetMonthPayDivScheduleZeroAmt returns the schedule rows for the
                                ' one month id intYrID.
                                Dim dtMonthPayDivZeroAmt As DataTable = GetMonthPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtMonthPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtMonthPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtMonthPayDivZeroAmt.Rows.Count - 1
                                        ' Rows that pass this filter are written into the array
                                        ' and added to the message in the same step.
                                        If CDate(dtMonthPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtMonthPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtMonthPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtMonthPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                            ' The second monthly pass uses monID from slot 2 against MonthID.
                            If monID >= .Rows(x)("MonthID") Then
                                ' This lookup runs after the first monthly prompt, if there was
                                ' one, has been answered Yes.
                                Dim dtMonthPayDivZeroAmt As DataTable = GetMonthPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), monID, .Rows(x)("MonthID"))
                                If dtMonthPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtMonthPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtMonthPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtMonthPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtMonthPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtMonthPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtMonthPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            ' Declining ends the whole check with False, even if
                                            ' earlier prompts were accepted.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If

                Else
                    ' In the single-period branch each option runs one check per sub-category.
                    ' monID and the slot 3 and 5 values are not used here.
                    If rdbYearToDate.Checked = True Then

                        ' For year-to-date within one period, slot 2 gives the other bound, paired
                        ' with intYrID from slot 0.
                        eMonID = arSelectedYrID(2)
                        ' The choice between monthly and quarterly year-to-date data again depends
                        ' on whether the report type is Adj.
                        If intPnLReportType = enuRecType.Adj Then
                            For x = 0 To .Rows.Count - 1
                                ' Only sub-categories with MonthID at or below intYrID are
                                ' checked. There is no second pass in this branch.
                                If intYrID >= .Rows(x)("MonthID") Then

                                    ' The bounds passed are eMonID and intYrID, in place of sYrID
                                    ' and intYrID used in the two-period branch.
                                    Dim dtYTDMonPayDivZeroAmt As DataTable = GetYTDMonPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), eMonID, intYrID, .Rows(x)("MonthID"))
                                    If dtYTDMonPayDivZeroAmt.Rows.Count > 0 Then
                                        Dim arrzeroAmt(dtYTDMonPayDivZeroAmt.Rows.Count - 1) As String
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDMonPayDivZeroAmt.Rows.Count - 1
                                            If CDate(dtYTDMonPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                arrzeroAmt(i) = dtYTDMonPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDMonPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDMonPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        If y > 0 Then
                                            ' As elsewhere, a Yes lets the loop go on to the next
                                            ' sub-category, and No leaves the function.
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' For non-Adj year-to-date in one period, the sub-categories are
                            ' screened by QuarterID.
                            For x = 0 To .Rows.Count - 1
                                If intYrID >= .Rows(x)("QuarterID") Then

                                    ' The quarterly year-to-date lookup gets eMonID and intYrID as
                                    ' its bounds and the row's MonthID last.
                                    Dim dtYTDQtrPayDivZeroAmt As DataTable = GetYTDQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), eMonID, intYrID, .Rows(x)("MonthID"))
                                    If dtYTDQtrPayDivZeroAmt.Rows.Count > 0 Then
                                        Dim arrzeroAmt(dtYTDQtrPayDivZeroAmt.Rows.Count - 1) As String
                                        Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                        Dim y, i As Short
                                        y = 0
                                        For i = 0 To dtYTDQtrPayDivZeroAmt.Rows.Count - 1
                                            If CDate(dtYTDQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                                arrzeroAmt(i) = dtYTDQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtYTDQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtYTDQtrPayDivZeroAmt.Rows(i)("Quarter")
                                                sMsg += arrzeroAmt(i) & vbCrLf
                                                y = y + 1
                                            End If
                                        Next
                                        sMsg += clsErrorMsg.strClsErrorMsgRCont
                                        If y > 0 Then
                                            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                ' One No here cancels the check for all remaining
                                                ' sub-categories.
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    ElseIf rdbYearly.Checked = True Then
                        ' Single-period yearly checks each sub-category once against YearID.
                        For x = 0 To .Rows.Count - 1
                            If intYrID >= .Rows(x)("YearID") Then

                                ' Only intYrID is queried. Periods tied to any other year id are
                                ' not checked in this branch.
                                Dim dtPayDivZeroAmt As DataTable = GetPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    ElseIf rdbQuarter.Checked = True Then
                        ' Single-period quarterly checks each sub-category once against QuarterID.
                        For x = 0 To .Rows.Count - 1
                            If intYrID >= .Rows(x)("QuarterID") Then

                                ' The quarterly lookup runs only for intYrID and the
                                ' sub-category's MonthID.
                                Dim dtQtrPayDivZeroAmt As DataTable = GetQtrPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtQtrPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtQtrPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtQtrPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtQtrPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtQtrPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtQtrPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtQtrPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    ElseIf rdbMonth.Checked = True Then
                        ' Single-period monthly checks each sub-category once against MonthID.
                        For x = 0 To .Rows.Count - 1
                            If intYrID >= .Rows(x)("MonthID") Then

                                ' The monthly lookup runs only for intYrID. Later months in the
                                ' range are not queried here.
                                Dim dtMonthPayDivZeroAmt As DataTable = GetMonthPayDivScheduleZeroAmt("loanStock", .Rows(x)("ID"), intYrID, .Rows(x)("MonthID"))
                                If dtMonthPayDivZeroAmt.Rows.Count > 0 Then
                                    Dim arrzeroAmt(dtMonthPayDivZeroAmt.Rows.Count - 1) As String
                                    Dim sMsg As String = clsErrorMsg.strClsErrorMsgRProvision("int", .Rows(x)("Name"))
                                    Dim y, i As Short
                                    y = 0
                                    For i = 0 To dtMonthPayDivZeroAmt.Rows.Count - 1
                                        If CDate(dtMonthPayDivZeroAmt.Rows(i)("StartDate")) < CDate(.Rows(x)("ExpiryDate")) Then
                                            arrzeroAmt(i) = dtMonthPayDivZeroAmt.Rows(i)("MonthDesc") & " " & dtMonthPayDivZeroAmt.Rows(i)("FiscalYear") & " on " & dtMonthPayDivZeroAmt.Rows(i)("Quarter")
                                            sMsg += arrzeroAmt(i) & vbCrLf
                                            y = y + 1
                                        End If
                                    Next
                                    sMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If y > 0 Then
                                        If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                                        Else
                                            ' This is the last place a No can stop the check in
                                            ' this branch.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End With
        ' Reached only when every prompt shown was answered Yes, or when none was needed, so the
        ' caller may go on with the report.
        Return True
    End Function

#End Region

End Class
