Imports Microsoft.Reporting.WinForms
Imports FinancialStatement

Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

#Region "Function"

#Region "Regular, Prefered, Bond Payment, Dividend Function"

#Region "Check Dividend Payment Function"
    ' Check payment or div zero amount based on the reporting period and report dates
    Private Function CheckPrefDividendZeroAmt(ByVal strType As String) As Boolean
        ' Checks the preferred-share dividend schedules for zero-amount periods and asks the user
        ' whether to go on. It returns False as soon as the user answers No to any prompt. It
        ' returns True when nothing is found or every prompt is answered Yes. strType is used only
        ' to fetch the subcategories; every schedule lookup below passes "prefShare".
        Dim PaySubCatDate As DataTable

        ' 09-12-2013
        If cuStartDate.Text <> coStartDate.Text Then
            ' When the two start dates differ, the range runs from the comparison start to the
            ' current end. Subcategories active in either period are then fetched in one call. The
            ' test compares the text boxes, so the same date typed in two formats counts as
            ' different.
            PaySubCatDate = GetSubCat(strType, coStartDate.Text, cuEndDate.Text)
        Else
            ' When the start dates match, only the current period is searched.
            PaySubCatDate = GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If

        ' intPayYr holds element 0 of arSelectedYrID for the whole call and drives the first pass
        ' in every mode. intYr is set only in year-to-date mode. intYrID and intMthID carry the
        ' comparison ids, and intYrID is reassigned per mode before its loop.
        Dim intPayYr, intYr, intYrID, intMthID As Integer
        ' All three are Int16, so each loop end value Rows.Count - 1 is converted to Short, and
        ' both loops and the message count stay within the Short range of at most 32767.
        Dim i, k, intMsgCount As Int16
        ' strMsg is shared by every pass. It is reassigned, not appended to, when each
        ' subcategory's message starts, so no text from one prompt carries into the next.
        Dim strMsg As String

        ' Get dividend SubCat Date
        intPayYr = arSelectedYrID(0)

        ' With no subcategories, every check is skipped and the function returns True without a
        ' prompt.
        If PaySubCatDate.Rows.Count > 0 Then

            ' 09-12-2013
            If cuStartDate.Text <> coStartDate.Text Then
                ' In this branch each subcategory is checked twice: first with element 0 of
                ' arSelectedYrID, then with the comparison ids. One subcategory can therefore
                ' raise two separate prompts.
                If rdbYearToDate.Checked = True Then
                    ' Year to date uses elements 2 and 0 for the first pass and elements 5 and 3
                    ' for the second pass.
                    intYr = arSelectedYrID(2)
                    ' Element 5 is read nowhere else in this function. It reaches only the
                    ' comparison lookups of the year-to-date branch.
                    intMthID = arSelectedYrID(5)
                    ' Element 3 does two jobs in the comparison pass: it is the gate value tested
                    ' against the row's MonthID or QuarterID, and it is the fourth lookup
                    ' argument.
                    intYrID = arSelectedYrID(3)
                    ' A value of 0 uses the monthly year-to-date lookup gated on MonthID. Any
                    ' other value uses the quarterly lookup gated on QuarterID.
                    If intPnLReportType = enuRecType.Adj Then
                        ' Subcategories are visited in the order GetSubCat returned them. Prompts
                        ' therefore appear in that order, and a No stops at the first subcategory
                        ' that is refused.
                        For k = 0 To PaySubCatDate.Rows.Count - 1
                            ' The lookup runs only when the id is not below the row's MonthID.
                            ' Otherwise this subcategory is skipped for this pass without a
                            ' prompt.
                            If intPayYr >= PaySubCatDate.Rows(k)("MonthID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                ' The array is local scratch for building message lines. Because
                                ' it is declared inside the If, each block gets its own array, and
                                ' it is never read once strMsg has been built.
                                Dim strYTDVoucherNo() As String
                                ' The last argument is the subcategory's MonthID in every branch,
                                ' quarterly and yearly included.
                                PayRecYTD = GetYTDMonPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYr, intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                                ' An empty result means the lookup found no zero-amount schedule
                                ' rows for this subcategory and these ids. No message is built and
                                ' the loop moves to the next subcategory.
                                If PayRecYTD.Rows.Count > 0 Then
                                    ' The array is sized to every returned row, so index i matches
                                    ' row i of the lookup. Entries for rows that fail the expiry
                                    ' test stay Nothing and are never read.
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    ' The message restarts for each subcategory with a header
                                    ' naming it. Each qualifying period is then appended on its
                                    ' own line.
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    ' Resetting the counter for each subcategory keeps rows listed
                                    ' for an earlier subcategory or pass from triggering this
                                    ' prompt.
                                    intMsgCount = 0
                                    ' Lines are appended in the row order the lookup returned, and
                                    ' that is the order the user sees them in the prompt.
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        ' Only zero-amount periods that start strictly before the
                                        ' subcategory's expiry date are listed. For example, with
                                        ' expiry 1 July, a period starting 1 June is listed and
                                        ' one starting 1 July is not.
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            ' Each listed line reads month, fiscal year and
                                            ' quarter, e.g. "Jan 2013 on Q1".
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            ' Each listed period ends with vbCrLf, so the
                                            ' continuation text added after the loop starts on its
                                            ' own line below the last period.
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            ' Only rows that passed the expiry test are counted,
                                            ' and this count, not the lookup's row count, decides
                                            ' whether a prompt appears. For example, three
                                            ' returned rows with one starting before expiry give a
                                            ' count of 1 and a one-line listing.
                                            intMsgCount += 1
                                        End If
                                    Next
                                    ' The continuation question is appended even when nothing was
                                    ' listed. The message is shown only if at least one period was
                                    ' counted.
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    ' Rows returned by the lookup that all start on or after the
                                    ' expiry date produce no prompt.
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' No is the default button, so pressing Enter stops
                                            ' the report. Returning here leaves the remaining
                                            ' subcategories and the comparison pass unchecked. Yes
                                            ' falls through to the next check.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If

                            ' This is the second pass, for the comparison period, with the same
                            ' gate on MonthID.
                            If intYrID >= PaySubCatDate.Rows(k)("MonthID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                ' Like the first pass, this array is local to its block, so
                                ' entries from the first pass are not visible here.
                                Dim strYTDVoucherNo() As String
                                ' intMthID and intYrID take the places of intYr and intPayYr used
                                ' in the first pass.
                                PayRecYTD = GetYTDMonPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intMthID, intYrID, PaySubCatDate.Rows(k)("MonthID"))
                                ' Each pass decides on its own result. The comparison lookup can
                                ' return rows when the first pass returned none, and the reverse.
                                If PayRecYTD.Rows.Count > 0 Then
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    ' Reassigning strMsg drops the first pass's text. The
                                    ' comparison prompt therefore names the subcategory again and
                                    ' lists only rows from this lookup.
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    intMsgCount = 0
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        ' The expiry limit is the same subcategory's ExpiryDate as
                                        ' in the first pass; only the period rows being tested
                                        ' differ.
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            intMsgCount += 1
                                        End If
                                    Next
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    ' A zero count here shows no prompt, even if the first pass
                                    ' has already prompted for this same subcategory.
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' A No on the comparison prompt stops the check even
                                            ' when the first pass for this subcategory was
                                            ' answered Yes.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else 'Quarter
                        ' This is the quarterly year-to-date variant; both passes are gated on
                        ' QuarterID instead of MonthID.
                        For k = 0 To PaySubCatDate.Rows.Count - 1
                            ' Element 0 is compared with QuarterID rather than MonthID. For
                            ' example, with intPayYr 12 and QuarterID 12 the lookup runs; with
                            ' QuarterID 13 this pass is skipped for the row.
                            If intPayYr >= PaySubCatDate.Rows(k)("QuarterID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                Dim strYTDVoucherNo() As String
                                ' The gate uses QuarterID, but the lookup still receives the row's
                                ' MonthID.
                                PayRecYTD = GetYTDQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYr, intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                                ' The quarterly year-to-date result is handled exactly like the
                                ' monthly one, with the same header, the same expiry filter and
                                ' the same Yes/No prompt.
                                If PayRecYTD.Rows.Count > 0 Then
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    intMsgCount = 0
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            intMsgCount += 1
                                        End If
                                    Next
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' Returning from inside the For loop abandons it
                                            ' partway, so no later subcategory is looked up.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If

                            ' This is the comparison pass for quarterly year to date, using
                            ' elements 5 and 3.
                            If intYrID >= PaySubCatDate.Rows(k)("QuarterID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                Dim strYTDVoucherNo() As String
                                ' The comparison quarterly lookup takes elements 5 and 3, and the
                                ' row's MonthID as its last argument, just as the first pass does.
                                PayRecYTD = GetYTDQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intMthID, intYrID, PaySubCatDate.Rows(k)("MonthID"))
                                If PayRecYTD.Rows.Count > 0 Then
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    intMsgCount = 0
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        ' A row whose StartDate equals the ExpiryDate is left out,
                                        ' because the test is strictly less than.
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            intMsgCount += 1
                                        End If
                                    Next
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' After this return nothing more is checked, because
                                            ' the quarterly year-to-date loop is the last work in
                                            ' this branch.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' End Year to date
                ElseIf rdbYearly.Checked = True Then
                    ' Yearly takes only one id per pass: element 0 for the first pass and element
                    ' 2 for the comparison pass.
                    intYrID = arSelectedYrID(2)
                    ' Both passes run for one subcategory before the loop moves on. Prompts
                    ' therefore alternate between the current and comparison passes, subcategory
                    ' by subcategory.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        ' Both yearly passes are gated on the subcategory's YearID.
                        If intPayYr >= PaySubCatDate.Rows(k)("YearID") Then
                            ' Yearly
                            Dim PayDivRecYear As DataTable
                            Dim strVoucherNoYr() As String
                            ' The yearly lookup takes a single id, not the pair used in year to
                            ' date, together with the subcategory's MonthID.
                            PayDivRecYear = GetPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecYear.Rows.Count > 0 Then
                                ReDim strVoucherNoYr(PayDivRecYear.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecYear.Rows.Count - 1
                                    ' This line reads "Expirydate". DataRow lookup by column name
                                    ' ignores case when only one column matches, so it reaches the
                                    ' same ExpiryDate column as the other passes.
                                    If CDate(PayDivRecYear.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("Expirydate")) Then
                                        ' The line has the same month, fiscal year and quarter
                                        ' layout as the year-to-date passes, so prompts look alike
                                        ' in every mode.
                                        strVoucherNoYr(i) = PayDivRecYear.Rows(i)("MonthDesc") & " " & PayDivRecYear.Rows(i)("FiscalYear") & " on " & PayDivRecYear.Rows(i)("Quarter")
                                        strMsg += strVoucherNoYr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' A No in the first yearly pass also skips this
                                        ' subcategory's comparison pass.
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        ' This is the comparison pass for yearly, using element 2.
                        If intYrID >= PaySubCatDate.Rows(k)("YearID") Then
                            ' Yearly
                            Dim PayDivRecYear As DataTable
                            Dim strVoucherNoYr() As String
                            ' The comparison yearly lookup passes element 2 where the first pass
                            ' passes element 0; every other argument is unchanged.
                            PayDivRecYear = GetPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYrID, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecYear.Rows.Count > 0 Then
                                ReDim strVoucherNoYr(PayDivRecYear.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecYear.Rows.Count - 1
                                    If CDate(PayDivRecYear.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoYr(i) = PayDivRecYear.Rows(i)("MonthDesc") & " " & PayDivRecYear.Rows(i)("FiscalYear") & " on " & PayDivRecYear.Rows(i)("Quarter")
                                        strMsg += strVoucherNoYr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                ' The yearly comparison prompt follows the same rule: at least one
                                ' period must start before expiry.
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Yearly
                ElseIf rdbQuarter.Checked = True Then
                    ' Quarter mode uses element 0 and then element 2, both gated on QuarterID.
                    intYrID = arSelectedYrID(2)
                    ' Quarter mode uses GetQtrPayDivScheduleZeroAmt, which is a different lookup
                    ' from the quarterly year-to-date one and takes a single id.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        If intPayYr >= PaySubCatDate.Rows(k)("QuarterID") Then
                            ' Quarter
                            Dim PayDivRecQtr As DataTable
                            Dim strVoucherNoQtr() As String
                            ' The lookup is called only after the QuarterID gate passes. A
                            ' subcategory whose QuarterID is above element 0 is not queried for
                            ' the current period.
                            PayDivRecQtr = GetQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecQtr.Rows.Count > 0 Then
                                ReDim strVoucherNoQtr(PayDivRecQtr.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecQtr.Rows.Count - 1
                                    ' The expiry filter runs on each row, even though the lookup
                                    ' already limited results to this subcategory and id.
                                    If CDate(PayDivRecQtr.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoQtr(i) = PayDivRecQtr.Rows(i)("MonthDesc") & " " & PayDivRecQtr.Rows(i)("FiscalYear") & " on " & PayDivRecQtr.Rows(i)("Quarter")
                                        strMsg += strVoucherNoQtr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' A No here leaves this subcategory's comparison pass and
                                        ' all later subcategories unchecked.
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        ' This is the comparison pass for quarter mode.
                        If intYrID >= PaySubCatDate.Rows(k)("QuarterID") Then
                            ' Quarter
                            Dim PayDivRecQtr As DataTable
                            Dim strVoucherNoQtr() As String
                            ' Element 2 replaces element 0 for the comparison lookup, and the gate
                            ' above tests the same element against QuarterID.
                            PayDivRecQtr = GetQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYrID, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecQtr.Rows.Count > 0 Then
                                ReDim strVoucherNoQtr(PayDivRecQtr.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecQtr.Rows.Count - 1
                                    If CDate(PayDivRecQtr.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoQtr(i) = PayDivRecQtr.Rows(i)("MonthDesc") & " " & PayDivRecQtr.Rows(i)("FiscalYear") & " on " & PayDivRecQtr.Rows(i)("Quarter")
                                        strMsg += strVoucherNoQtr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                ' As in every pass, a lookup whose rows all start on or after
                                ' expiry produces no prompt here.
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Quarter
                ElseIf rdbMonth.Checked = True Then
                    ' Month mode uses element 0 and then element 2, both gated on MonthID.
                    intYrID = arSelectedYrID(2)
                    ' Month mode walks the subcategories just like the other modes, but both of
                    ' its gates use MonthID.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        If intPayYr >= PaySubCatDate.Rows(k)("MonthID") Then
                            ' Month
                            Dim PayRecMth As DataTable
                            Dim strVoucherNoMth() As String
                            ' This monthly lookup takes element 0 with the row's MonthID. It is a
                            ' different call from the monthly year-to-date lookup, which also
                            ' takes intYr.
                            PayRecMth = GetMonthPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayRecMth.Rows.Count > 0 Then
                                ReDim strVoucherNoMth(PayRecMth.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayRecMth.Rows.Count - 1
                                    ' The expiry test compares dates, so the listing depends on
                                    ' both columns converting with CDate.
                                    If CDate(PayRecMth.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoMth(i) = PayRecMth.Rows(i)("MonthDesc") & " " & PayRecMth.Rows(i)("FiscalYear") & " on " & PayRecMth.Rows(i)("Quarter")
                                        strMsg += strVoucherNoMth(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' Answering No stops month mode before this subcategory's
                                        ' comparison pass runs.
                                        Return False
                                    End If
                                End If
                            End If
                        End If

                        ' This is the comparison pass for month mode.
                        If intYrID >= PaySubCatDate.Rows(k)("MonthID") Then
                            ' Month
                            Dim PayRecMth As DataTable
                            Dim strVoucherNoMth() As String
                            ' The comparison monthly lookup differs from the first pass only in
                            ' passing element 2.
                            PayRecMth = GetMonthPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYrID, PaySubCatDate.Rows(k)("MonthID"))
                            If PayRecMth.Rows.Count > 0 Then
                                ReDim strVoucherNoMth(PayRecMth.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayRecMth.Rows.Count - 1
                                    ' Unlike the other passes, StartDate is not wrapped in CDate
                                    ' here, so the comparison with the converted expiry date is
                                    ' resolved at run time from the field's own value.
                                    If PayRecMth.Rows(i)("StartDate") < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoMth(i) = PayRecMth.Rows(i)("MonthDesc") & " " & PayRecMth.Rows(i)("FiscalYear") & " on " & PayRecMth.Rows(i)("Quarter")
                                        strMsg += strVoucherNoMth(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' This is the last prompt of the differing-start-dates
                                        ' branch. If it is answered Yes, or never shown, the loop
                                        ' continues and the function can still end by returning
                                        ' True.
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Month
                End If

            Else
                ' The start dates match here, so each subcategory gets a single pass with the
                ' current ids only, and at most one prompt.
                If rdbYearToDate.Checked = True Then
                    ' Year to date here uses element 2 together with intPayYr (element 0), the
                    ' same pair as the first pass of the other branch.
                    intYr = arSelectedYrID(2)
                    ' The same intPnLReportType test as in the other branch chooses between the
                    ' monthly and quarterly year-to-date lookups.
                    If intPnLReportType = enuRecType.Adj Then
                        ' There is only one pass per subcategory here, so the comparison ids in
                        ' elements 3 and 5 are never read.
                        For k = 0 To PaySubCatDate.Rows.Count - 1
                            If intPayYr >= PaySubCatDate.Rows(k)("MonthID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                Dim strYTDVoucherNo() As String
                                ' The arguments match the first pass of the differing-start-dates
                                ' branch, so for equal inputs this lookup returns the same rows as
                                ' that pass.
                                PayRecYTD = GetYTDMonPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYr, intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                                If PayRecYTD.Rows.Count > 0 Then
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    intMsgCount = 0
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        ' Periods that start on or after the subcategory's expiry
                                        ' date are left out of the listing and the count.
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            intMsgCount += 1
                                        End If
                                    Next
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    ' With a single pass, each subcategory can raise at most one
                                    ' prompt in this mode.
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' A No ends the check immediately, so later
                                            ' subcategories are not queried.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else 'Quarter
                        ' This is the quarterly year-to-date variant for matching start dates,
                        ' gated on QuarterID.
                        For k = 0 To PaySubCatDate.Rows.Count - 1
                            ' This gate tests element 0 against QuarterID, which matches the first
                            ' quarterly year-to-date pass of the other branch.
                            If intPayYr >= PaySubCatDate.Rows(k)("QuarterID") Then
                                ' Year to date
                                Dim PayRecYTD As DataTable
                                Dim strYTDVoucherNo() As String
                                ' The quarterly year-to-date lookup receives intYr from element 2
                                ' and intPayYr from element 0, plus the row's MonthID.
                                PayRecYTD = GetYTDQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intYr, intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                                If PayRecYTD.Rows.Count > 0 Then
                                    ReDim strYTDVoucherNo(PayRecYTD.Rows.Count - 1)
                                    strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                    intMsgCount = 0
                                    For i = 0 To PayRecYTD.Rows.Count - 1
                                        If CDate(PayRecYTD.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                            strYTDVoucherNo(i) = PayRecYTD.Rows(i)("MonthDesc") & " " & PayRecYTD.Rows(i)("FiscalYear") & " on " & PayRecYTD.Rows(i)("Quarter")
                                            strMsg += strYTDVoucherNo(i) & vbCrLf
                                            intMsgCount += 1
                                        End If
                                    Next
                                    ' The continuation text is added even when the count is zero,
                                    ' but a zero count never shows it.
                                    strMsg += clsErrorMsg.strClsErrorMsgRCont
                                    If intMsgCount > 0 Then
                                        ' 04/11/2012
                                        If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                        Else
                                            ' This is the final return of the year-to-date path
                                            ' for matching start dates.
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' End Year to date
                ElseIf rdbYearly.Checked = True Then
                    ' This reads the same element 0 assigned before the branch, so intPayYr keeps
                    ' its value.
                    intPayYr = arSelectedYrID(0)
                    ' Yearly mode with matching start dates has no comparison pass, so intYrID is
                    ' never read on this path.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        ' The gate compares element 0 with the subcategory's YearID. A subcategory
                        ' whose YearID is greater than that value is skipped.
                        If intPayYr >= PaySubCatDate.Rows(k)("YearID") Then
                            ' Yearly
                            Dim PayDivRecYear As DataTable
                            Dim strVoucherNoYr() As String
                            ' The lookup takes the same arguments as the first yearly pass of the
                            ' other branch.
                            PayDivRecYear = GetPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecYear.Rows.Count > 0 Then
                                ReDim strVoucherNoYr(PayDivRecYear.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecYear.Rows.Count - 1
                                    If CDate(PayDivRecYear.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoYr(i) = PayDivRecYear.Rows(i)("MonthDesc") & " " & PayDivRecYear.Rows(i)("FiscalYear") & " on " & PayDivRecYear.Rows(i)("Quarter")
                                        strMsg += strVoucherNoYr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                ' The yearly prompt appears only when at least one listed period
                                ' starts before expiry.
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' A No here skips every remaining yearly subcategory.
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Yearly
                ElseIf rdbQuarter.Checked = True Then
                    ' Quarter mode with matching start dates uses element 0 only.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        ' Quarter mode here reuses intPayYr from element 0; intYrID is not
                        ' assigned on this path.
                        If intPayYr >= PaySubCatDate.Rows(k)("QuarterID") Then
                            ' Quarter
                            Dim PayDivRecQtr As DataTable
                            Dim strVoucherNoQtr() As String
                            ' The single quarterly lookup uses element 0 and the row's MonthID, as
                            ' the first quarter pass does when the start dates differ.
                            PayDivRecQtr = GetQtrPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayDivRecQtr.Rows.Count > 0 Then
                                ReDim strVoucherNoQtr(PayDivRecQtr.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayDivRecQtr.Rows.Count - 1
                                    ' Each row's StartDate is checked against this subcategory's
                                    ' ExpiryDate before it is listed.
                                    If CDate(PayDivRecQtr.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoQtr(i) = PayDivRecQtr.Rows(i)("MonthDesc") & " " & PayDivRecQtr.Rows(i)("FiscalYear") & " on " & PayDivRecQtr.Rows(i)("Quarter")
                                        strMsg += strVoucherNoQtr(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' Answering No stops quarter mode at this subcategory.
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Quarter
                ElseIf rdbMonth.Checked = True Then
                    ' Month mode with matching start dates uses element 0 only.
                    For k = 0 To PaySubCatDate.Rows.Count - 1
                        ' Month mode here tests element 0 against MonthID; rows with a higher
                        ' MonthID are skipped without a lookup.
                        If intPayYr >= PaySubCatDate.Rows(k)("MonthID") Then
                            ' Month
                            Dim PayRecMth As DataTable
                            Dim strVoucherNoMth() As String
                            ' The monthly lookup is called once per qualifying subcategory, with
                            ' element 0 only.
                            PayRecMth = GetMonthPayDivScheduleZeroAmt("prefShare", PaySubCatDate.Rows(k)("ID"), intPayYr, PaySubCatDate.Rows(k)("MonthID"))
                            If PayRecMth.Rows.Count > 0 Then
                                ReDim strVoucherNoMth(PayRecMth.Rows.Count - 1)
                                strMsg = clsErrorMsg.strClsErrorMsgRProvision("div", PaySubCatDate.Rows(k)("Name"))
                                intMsgCount = 0
                                For i = 0 To PayRecMth.Rows.Count - 1
                                    ' Here StartDate goes through CDate, as in the other passes.
                                    If CDate(PayRecMth.Rows(i)("StartDate")) < CDate(PaySubCatDate.Rows(k)("ExpiryDate")) Then
                                        strVoucherNoMth(i) = PayRecMth.Rows(i)("MonthDesc") & " " & PayRecMth.Rows(i)("FiscalYear") & " on " & PayRecMth.Rows(i)("Quarter")
                                        strMsg += strVoucherNoMth(i) & vbCrLf
                                        intMsgCount += 1
                                    End If
                                Next
                                strMsg += clsErrorMsg.strClsErrorMsgRCont
                                ' The monthly prompt needs at least one period starting before
                                ' expiry.
                                If intMsgCount > 0 Then
                                    ' 04/11/2012
                                    If MsgBox(strMsg, vbCritical + vbQuestion + vbDefaultButton2 + vbYesNo, strErrorMsgTitle) = vbYes Then
                                    Else
                                        ' This is the last early return in the function; every
                                        ' path past it ends in True.
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' End Month
                End If
            End If
        End If
        ' Early returns skip this line, but the local reference goes out of scope either way. If
        ' none of the four mode buttons is checked, no branch runs and execution reaches this line
        ' with nothing checked.
        PaySubCatDate = Nothing
        ' Reached when there were no subcategories, nothing qualified, or every prompt was
        ' answered Yes.
        Return True
    End Function

#End Region

#End Region

#End Region

End Class
