' Checks, before a report is produced, whether any record returned by EPSLibrary.GetSubCat has
' schedule rows that start before its ExpiryDate, and asks the user whether to carry on. The
' form's two start-date boxes choose the path. When they differ, each record gets one lookup
' against a start key and one against an end key. When they match, it gets only the start-key
' lookup. The period radio buttons and intPnLReportType then pick a monthly, quarterly or yearly
' schedule lookup, each fed from the shared arSelectedYrID array, and the first answer other than
' Yes ends the check with False.
Partial Public Class RptParam
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Returns True when no prompt was needed or every prompt shown was answered Yes. Returns False
    ''' at the first prompt answered otherwise, so records after that one are never examined.
    ''' strType only chooses the master records: every schedule lookup below passes the fixed
    ''' category "DisCounted", whatever strType holds. arSelectedYrID must already be filled before
    ''' this runs, up to index 5 for the differing-dates year-to-date path and up to index 2
    ''' elsewhere, or reading it throws.
    ''' </summary>
    Private Function CheckDLSDividendZeroAmt(ByVal strType As String) As Boolean
        ' Each lookup branch below has its own table, loop index, counter, message string and line
        ' array, so no branch reads values left by another. The Short indexes and counters cannot
        ' step through a table of more than 32,768 rows without overflowing.
        Dim tblDLSMaster As DataTable
        Dim intDLS As Short
        Dim intStartYrID As Integer
        Dim intEndYrID As Integer
        Dim intStartMthID As Integer
        Dim intEndMthID As Integer
        Dim tblYTDMonth As DataTable
        Dim intMth As Short
        Dim intMthCount As Short
        Dim strMthDivError As String
        Dim strMthDiv() As String
        Dim tblMthDLS As DataTable
        Dim intSch As Short
        Dim intSchCount As Short
        Dim strSchError As String
        Dim strSchDiv() As String
        Dim tblYTDQtr As DataTable
        Dim intQtr As Short
        Dim intQtrCount As Short
        Dim strQtrError As String
        Dim strQtrDiv() As String
        Dim tblQtrDLS As DataTable
        Dim intQtrSch As Short
        Dim intQtrSchCount As Short
        Dim strQtrSchError As String
        Dim strQtrSchDiv() As String
        Dim tblYrPayDiv As DataTable
        Dim intYrPayDiv As Short
        Dim intYrPayDivCount As Short
        Dim strYrPayDivError As String
        Dim strYrPayDivDiv() As String
        Dim tblYrlyPayDivSch As DataTable
        Dim intYrlyPayDivSch As Short
        Dim intYrlyPayDivSchCount As Short
        Dim strYrlyPayDivSchError As String
        Dim strYrlyPayDivSchDiv() As String
        Dim tblQtrPayDiv As DataTable
        Dim intQtrPayDiv As Short
        Dim intQtrPayDivCount As Short
        Dim strQtrPayDivError As String
        Dim strQtrPayDivDiv() As String
        Dim tblQtrPayDivSch As DataTable
        Dim intQtrPayDivSch As Short
        Dim intQtrPayDivSchCount As Short
        Dim strQtrPayDivSchError As String
        Dim strQtrPayDivSchDiv() As String
        Dim tblMonthPayDiv As DataTable
        Dim intMonthPayDiv As Short
        Dim intMonthPayDivCount As Short
        Dim strMonthPayDivError As String
        Dim strMonthPayDivDiv() As String
        Dim tblMonthPayDivSch As DataTable
        Dim intMonthPayDivSch As Short
        Dim intMonthPayDivSchCount As Short
        Dim strMonthPayDivSchError As String
        Dim strMonthPayDivSchDiv() As String
        ' Year key read only on the matching-dates year-to-date path, where one year value serves
        ' the single lookup made per record.
        Dim intYrID As Integer
        Dim tblYTDMthDLS As DataTable
        Dim intYTDMthDLS As Short
        Dim intYTDMthDLSCount As Short
        Dim strYTDDLSError As String
        Dim strDLSYTDDiv() As String
        Dim tblYTDQtrDLS As DataTable
        Dim intYTDQtrDLS As Short
        Dim intYTDQtrDLSCount As Short
        Dim strDLSYTDError As String
        Dim strYTDQtrDiv() As String
        Dim tblYrPayDivSch As DataTable
        Dim intYrPayDivSch As Short
        Dim intYrPayDivSchCount As Short
        Dim strYrPayDivSchError As String
        Dim strYrPayDivSchDiv() As String
        Dim tblQtrPayDivDLS As DataTable
        Dim intQtrPayDivDLS As Short
        Dim intQtrPayDivDLSCount As Short
        Dim strQtrPayDivDLSError As String
        Dim strQtrPayDivDLSDiv() As String
        Dim tblMonthPayDivDLS As DataTable
        Dim intMonthPayDivDLS As Short
        Dim intMonthPayDivDLSCount As Short
        Dim strMonthPayDivDLSError As String
        Dim strMonthPayDivDLSDiv() As String


        ' The master list always starts at the text in coStartDate: when the boxes differ it is
        ' passed explicitly, and when they match cuStartDate holds that same text. The end of the
        ' range always comes from cuEndDate.
        If cuStartDate.Text <> coStartDate.Text Then
            tblDLSMaster = EPSLibrary.GetSubCat(strType, coStartDate.Text, cuEndDate.Text)
        Else
            tblDLSMaster = EPSLibrary.GetSubCat(strType, cuStartDate.Text, cuEndDate.Text)
        End If
        With tblDLSMaster
            ' With no master records no lookup is made and no prompt appears, so control drops
            ' straight to the final Return True.
            If .Rows.Count > 0 Then
                ' Entry 0 of arSelectedYrID is the start key on every path. Depending on the
                ' period chosen it is compared with a record's MonthID, QuarterID or YearID and
                ' then handed to the schedule lookup.
                intStartMthID = arSelectedYrID(0)
                ' Differing start dates give each record two independent checks, one keyed by the
                ' start values (commented Previous Month) and one by the end values (Current
                ' Month), so one record can raise two prompts in a row.
                If cuStartDate.Text <> coStartDate.Text Then
                    ' Year-to-date reads three further entries. Entries 2 and 5 become the start
                    ' and end year keys and entry 3 the end key, so the array needs at least six
                    ' entries on this path.
                    If rdbYearToDate.Checked = True Then
                        intStartYrID = arSelectedYrID(2)
                        intEndYrID = arSelectedYrID(5)
                        intEndMthID = arSelectedYrID(3)
                        ' Only the Adj report type uses the monthly year-to-date lookup with
                        ' MonthID comparisons; every other type goes to the quarterly lookup in
                        ' the Else branch.
                        If intPnLReportType = enuRecType.Adj Then
                            ' Year To Date's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' The start-key lookup runs only when the record's MonthID is at
                                ' or below the key. For example, start key 5 checks a record with
                                ' MonthID 3 but skips one with MonthID 7. The Integer is compared
                                ' with the row's Object value through late binding.
                                If intStartMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Previous Month
                                    tblYTDMonth = EPSLibrary.GetYTDMonPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartYrID, intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty result skips the prompt for this record and goes on
                                    ' to its current-period check.
                                    If tblYTDMonth.Rows.Count > 0 Then
                                        ' Erase then ReDim gives one slot per returned row. Slots
                                        ' for rows that fail the expiry test stay Nothing, which
                                        ' does no harm because the message is built up line by
                                        ' line and the array is never read back.
                                        Erase strMthDiv
                                        ReDim strMthDiv(tblYTDMonth.Rows.Count - 1)
                                        ' The message opens with the provision text built from the
                                        ' literal "bond" and this record's Name. For example, 3
                                        ' returned rows with 2 starting before ExpiryDate give
                                        ' that heading, 2 lines and the continuation text, leaving
                                        ' intMthCount at 2.
                                        strMthDivError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        ' The counter is reset for each record so that an earlier
                                        ' record's hits cannot trigger this record's prompt.
                                        intMthCount = 0
                                        For intMth = 0 To tblYTDMonth.Rows.Count - 1
                                            ' Only rows starting strictly before the record's
                                            ' ExpiryDate are listed, so a row starting on the
                                            ' expiry date itself is left out. In this branch
                                            ' StartDate is compared as a raw Object value; most
                                            ' later branches convert it with CDate first.
                                            If tblYTDMonth.Rows(intMth).Item("StartDate") < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                ' Each line reads MonthDesc, a space, FiscalYear,
                                                ' the word on, then Quarter. So values M, Y and Q
                                                ' give the line "M Y on Q".
                                                strMthDiv(intMth) = tblYTDMonth.Rows(intMth).Item("MonthDesc") & " " & tblYTDMonth.Rows(intMth).Item("FiscalYear") & " on " & tblYTDMonth.Rows(intMth).Item("Quarter")
                                                strMthDivError += strMthDiv(intMth) & vbCrLf
                                                intMthCount += 1
                                            End If
                                        Next
                                        ' The continuation text is appended even when nothing
                                        ' qualified, but that message is then dropped, because the
                                        ' prompt below is skipped when the count is zero.
                                        strMthDivError += clsErrorMsg.strClsErrorMsgRCont
                                        ' Zero means every returned row started on or after
                                        ' ExpiryDate, so the record passes without a prompt.
                                        If intMthCount > 0 Then
                                            ' DefaultButton2 makes No the default, so pressing
                                            ' Enter declines. A Yes answer falls through to the
                                            ' next check, and any other answer ends the whole
                                            ' function with False.
                                            If MsgBox(strMthDivError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                ' Returning from inside the loop stops the remaining
                                                ' checks for this record and for all later records.
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' Current-period check for the same record, using the end year
                                ' (entry 5) and the end key (entry 3). It runs whatever the
                                ' previous-period check found, as long as that check did not
                                ' return False.
                                If intEndMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Current Month
                                    tblMthDLS = EPSLibrary.GetYTDMonPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intEndYrID, intEndMthID, .Rows(intDLS).Item("MonthID"))
                                    ' Same prompt pattern as the previous-period check, but built
                                    ' from the end-keyed table, so the listed rows may differ.
                                    If tblMthDLS.Rows.Count > 0 Then
                                        Erase strSchDiv
                                        ReDim strSchDiv(tblMthDLS.Rows.Count - 1)
                                        strSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intSchCount = 0
                                        For intSch = 0 To tblMthDLS.Rows.Count - 1
                                            ' The same strict before-expiry filter as the
                                            ' previous-period loop. StartDate is again left
                                            ' unconverted here.
                                            If tblMthDLS.Rows(intSch).Item("StartDate") < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strSchDiv(intSch) = tblMthDLS.Rows(intSch).Item("MonthDesc") & " " & tblMthDLS.Rows(intSch).Item("FiscalYear") & " on " & tblMthDLS.Rows(intSch).Item("Quarter")
                                                strSchError += strSchDiv(intSch) & vbCrLf
                                                intSchCount += 1
                                            End If
                                        Next
                                        strSchError += clsErrorMsg.strClsErrorMsgRCont
                                        ' As in the previous-period check, no lines means no
                                        ' prompt. A record whose returned rows all start after
                                        ' expiry passes silently.
                                        If intSchCount > 0 Then
                                            If MsgBox(strSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' Non-Adj year-to-date filters records by QuarterID against the same
                            ' keys, yet still passes MonthID as the record argument to the
                            ' quarterly year-to-date lookup.
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test against QuarterID. A record whose QuarterID is
                                ' above entry 0 gets no previous-period lookup.
                                If intStartMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Previous Month
                                    tblYTDQtr = EPSLibrary.GetYTDQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartYrID, intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty quarterly result skips both the message building
                                    ' and the prompt for this record's start-key check.
                                    If tblYTDQtr.Rows.Count > 0 Then
                                        Erase strQtrDiv
                                        ReDim strQtrDiv(tblYTDQtr.Rows.Count - 1)
                                        strQtrError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intQtrCount = 0
                                        For intQtr = 0 To tblYTDQtr.Rows.Count - 1
                                            ' From here on both sides are converted with CDate, so
                                            ' the comparison is made between Date values.
                                            If CDate(tblYTDQtr.Rows(intQtr).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strQtrDiv(intQtr) = tblYTDQtr.Rows(intQtr).Item("MonthDesc") & " " & tblYTDQtr.Rows(intQtr).Item("FiscalYear") & " on " & tblYTDQtr.Rows(intQtr).Item("Quarter")
                                                strQtrError += strQtrDiv(intQtr) & vbCrLf
                                                intQtrCount += 1
                                            End If
                                        Next
                                        strQtrError += clsErrorMsg.strClsErrorMsgRCont
                                        ' The prompt appears only when at least one quarterly row
                                        ' starts before the record's ExpiryDate.
                                        If intQtrCount > 0 Then
                                            If MsgBox(strQtrError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' End-key test against QuarterID, using end year entry 5 and end
                                ' key entry 3, which were read before the Adj split.
                                If intEndMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Current Month
                                    tblQtrDLS = EPSLibrary.GetYTDQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intEndYrID, intEndMthID, .Rows(intDLS).Item("MonthID"))
                                    ' The end-keyed quarterly table is handled separately, so its
                                    ' prompt can follow the start-keyed one for the same record.
                                    If tblQtrDLS.Rows.Count > 0 Then
                                        Erase strQtrSchDiv
                                        ReDim strQtrSchDiv(tblQtrDLS.Rows.Count - 1)
                                        strQtrSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intQtrSchCount = 0
                                        For intQtrSch = 0 To tblQtrDLS.Rows.Count - 1
                                            ' The column name is written Startdate here. A DataRow
                                            ' name lookup falls back to a case-insensitive match
                                            ' when only one column fits, so this reaches
                                            ' StartDate.
                                            If CDate(tblQtrDLS.Rows(intQtrSch).Item("Startdate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strQtrSchDiv(intQtrSch) = tblQtrDLS.Rows(intQtrSch).Item("MonthDesc") & " " & tblQtrDLS.Rows(intQtrSch).Item("FiscalYear") & " on " & tblQtrDLS.Rows(intQtrSch).Item("Quarter")
                                                strQtrSchError += strQtrSchDiv(intQtrSch) & vbCrLf
                                                intQtrSchCount += 1
                                            End If
                                        Next
                                        strQtrSchError += clsErrorMsg.strClsErrorMsgRCont
                                        ' No qualifying quarterly row means no prompt and the loop
                                        ' moves on to the next record.
                                        If intQtrSchCount > 0 Then
                                            If MsgBox(strQtrSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Else 'Header
                        ' On the header path (any choice other than year-to-date), entry 2 is the
                        ' end key, whereas year-to-date takes entry 3. The radio buttons are
                        ' tested Yearly, then Quarter, then Month; with none checked no lookup
                        ' runs and True is returned.
                        If rdbYearly.Checked = True Then
                            ' End key for the yearly checks. Entries 3 and 5 are not read on this
                            ' path.
                            intEndMthID = arSelectedYrID(2)
                            ' Yearly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Yearly compares the start key with the record's YearID, but the
                                ' lookup below still receives MonthID and takes no separate year
                                ' argument.
                                If intStartMthID >= .Rows(intDLS).Item("YearID") Then
                                    '' Previous Month
                                    tblYrPayDiv = EPSLibrary.GetPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty yearly schedule for the start key gives no prompt
                                    ' and moves on to the end-key test.
                                    If tblYrPayDiv.Rows.Count > 0 Then
                                        Erase strYrPayDivDiv
                                        ReDim strYrPayDivDiv(tblYrPayDiv.Rows.Count - 1)
                                        strYrPayDivError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intYrPayDivCount = 0
                                        For intYrPayDiv = 0 To tblYrPayDiv.Rows.Count - 1
                                            ' Rows are listed only when their StartDate falls
                                            ' before the record's ExpiryDate. For example, of rows
                                            ' starting before, on and after expiry, only the first
                                            ' is listed.
                                            If CDate(tblYrPayDiv.Rows(intYrPayDiv).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strYrPayDivDiv(intYrPayDiv) = tblYrPayDiv.Rows(intYrPayDiv).Item("MonthDesc") & " " & tblYrPayDiv.Rows(intYrPayDiv).Item("FiscalYear") & " on " & tblYrPayDiv.Rows(intYrPayDiv).Item("Quarter")
                                                strYrPayDivError += strYrPayDivDiv(intYrPayDiv) & vbCrLf
                                                intYrPayDivCount += 1
                                            End If
                                        Next
                                        strYrPayDivError += clsErrorMsg.strClsErrorMsgRCont
                                        ' The yearly prompt is shown only when at least one row
                                        ' was listed.
                                        If intYrPayDivCount > 0 Then
                                            If MsgBox(strYrPayDivError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' End-key test against YearID. A record with YearID at or below
                                ' both keys is checked twice, once per key.
                                If intEndMthID >= .Rows(intDLS).Item("YearID") Then
                                    '' Current Month
                                    tblYrlyPayDivSch = EPSLibrary.GetPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intEndMthID, .Rows(intDLS).Item("MonthID"))
                                    ' Second yearly lookup for the same record, keyed by entry 2
                                    ' instead of entry 0.
                                    If tblYrlyPayDivSch.Rows.Count > 0 Then
                                        Erase strYrlyPayDivSchDiv
                                        ReDim strYrlyPayDivSchDiv(tblYrlyPayDivSch.Rows.Count - 1)
                                        strYrlyPayDivSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intYrlyPayDivSchCount = 0
                                        For intYrlyPayDivSch = 0 To tblYrlyPayDivSch.Rows.Count - 1
                                            If CDate(tblYrlyPayDivSch.Rows(intYrlyPayDivSch).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strYrlyPayDivSchDiv(intYrlyPayDivSch) = tblYrlyPayDivSch.Rows(intYrlyPayDivSch).Item("MonthDesc") & " " & tblYrlyPayDivSch.Rows(intYrlyPayDivSch).Item("FiscalYear") & " on " & tblYrlyPayDivSch.Rows(intYrlyPayDivSch).Item("Quarter")
                                                strYrlyPayDivSchError += strYrlyPayDivSchDiv(intYrlyPayDivSch) & vbCrLf
                                                intYrlyPayDivSchCount += 1
                                            End If
                                        Next
                                        strYrlyPayDivSchError += clsErrorMsg.strClsErrorMsgRCont
                                        ' The answer is handled as in every other prompt: Yes
                                        ' continues, anything else returns False.
                                        If intYrlyPayDivSchCount > 0 Then
                                            If MsgBox(strYrlyPayDivSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        ElseIf rdbQuarter.Checked = True Then
                            ' Quarterly also takes entry 2 as its end key and filters records by
                            ' QuarterID, calling the quarterly lookup without a year argument.
                            intEndMthID = arSelectedYrID(2)
                            ' Quarterly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test for the quarterly header check. A record whose
                                ' QuarterID exceeds entry 0 is looked at only by the end-key test
                                ' below.
                                If intStartMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Previous Month
                                    tblQtrPayDiv = EPSLibrary.GetQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' No quarterly rows for the start key means this record moves
                                    ' straight to its end-key test.
                                    If tblQtrPayDiv.Rows.Count > 0 Then
                                        Erase strQtrPayDivDiv
                                        ReDim strQtrPayDivDiv(tblQtrPayDiv.Rows.Count - 1)
                                        strQtrPayDivError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intQtrPayDivCount = 0
                                        For intQtrPayDiv = 0 To tblQtrPayDiv.Rows.Count - 1
                                            If CDate(tblQtrPayDiv.Rows(intQtrPayDiv).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strQtrPayDivDiv(intQtrPayDiv) = tblQtrPayDiv.Rows(intQtrPayDiv).Item("MonthDesc") & " " & tblQtrPayDiv.Rows(intQtrPayDiv).Item("FiscalYear") & " on " & tblQtrPayDiv.Rows(intQtrPayDiv).Item("Quarter")
                                                strQtrPayDivError += strQtrPayDivDiv(intQtrPayDiv) & vbCrLf
                                                intQtrPayDivCount += 1
                                            End If
                                        Next
                                        strQtrPayDivError += clsErrorMsg.strClsErrorMsgRCont
                                        ' The count, not the row total, decides the prompt, so a
                                        ' table full of rows past expiry shows nothing.
                                        If intQtrPayDivCount > 0 Then
                                            If MsgBox(strQtrPayDivError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' End-key quarterly test, using entry 2 against the record's
                                ' QuarterID.
                                If intEndMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Current Month
                                    tblQtrPayDivSch = EPSLibrary.GetQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intEndMthID, .Rows(intDLS).Item("MonthID"))
                                    ' The end-keyed quarterly result builds its own heading and
                                    ' lines, separate from the start-keyed message above.
                                    If tblQtrPayDivSch.Rows.Count > 0 Then
                                        Erase strQtrPayDivSchDiv
                                        ReDim strQtrPayDivSchDiv(tblQtrPayDivSch.Rows.Count - 1)
                                        strQtrPayDivSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intQtrPayDivSchCount = 0
                                        For intQtrPayDivSch = 0 To tblQtrPayDivSch.Rows.Count - 1
                                            If CDate(tblQtrPayDivSch.Rows(intQtrPayDivSch).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strQtrPayDivSchDiv(intQtrPayDivSch) = tblQtrPayDivSch.Rows(intQtrPayDivSch).Item("MonthDesc") & " " & tblQtrPayDivSch.Rows(intQtrPayDivSch).Item("FiscalYear") & " on " & tblQtrPayDivSch.Rows(intQtrPayDivSch).Item("Quarter")
                                                strQtrPayDivSchError += strQtrPayDivSchDiv(intQtrPayDivSch) & vbCrLf
                                                intQtrPayDivSchCount += 1
                                            End If
                                        Next
                                        strQtrPayDivSchError += clsErrorMsg.strClsErrorMsgRCont
                                        ' Declining here returns False even when the start-keyed
                                        ' prompt for this record was accepted.
                                        If intQtrPayDivSchCount > 0 Then
                                            If MsgBox(strQtrPayDivSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        ElseIf rdbMonth.Checked = True Then
                            ' Monthly uses entry 2 as the end key and compares both keys with the
                            ' record's MonthID through the monthly lookup.
                            intEndMthID = arSelectedYrID(2)
                            ' Monthly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key monthly test. For example, with start key 4, a record
                                ' with MonthID 4 is checked but one with MonthID 5 is not.
                                If intStartMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Previous Month
                                    tblMonthPayDiv = EPSLibrary.GetMonthPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty monthly result skips the prompt for the start key.
                                    If tblMonthPayDiv.Rows.Count > 0 Then
                                        Erase strMonthPayDivDiv
                                        ReDim strMonthPayDivDiv(tblMonthPayDiv.Rows.Count - 1)
                                        strMonthPayDivError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intMonthPayDivCount = 0
                                        For intMonthPayDiv = 0 To tblMonthPayDiv.Rows.Count - 1
                                            ' Same strict before-expiry filter applied to monthly
                                            ' rows.
                                            If CDate(tblMonthPayDiv.Rows(intMonthPayDiv).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strMonthPayDivDiv(intMonthPayDiv) = tblMonthPayDiv.Rows(intMonthPayDiv).Item("MonthDesc") & " " & tblMonthPayDiv.Rows(intMonthPayDiv).Item("FiscalYear") & " on " & tblMonthPayDiv.Rows(intMonthPayDiv).Item("Quarter")
                                                strMonthPayDivError += strMonthPayDivDiv(intMonthPayDiv) & vbCrLf
                                                intMonthPayDivCount += 1
                                            End If
                                        Next
                                        strMonthPayDivError += clsErrorMsg.strClsErrorMsgRCont
                                        If intMonthPayDivCount > 0 Then
                                            If MsgBox(strMonthPayDivError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                                ' End-key monthly test. With end key 9, a record with MonthID 5
                                ' skipped above is checked here.
                                If intEndMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Current Month
                                    tblMonthPayDivSch = EPSLibrary.GetMonthPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intEndMthID, .Rows(intDLS).Item("MonthID"))
                                    ' The second monthly table is handled on its own, giving at
                                    ' most one more prompt for this record.
                                    If tblMonthPayDivSch.Rows.Count > 0 Then
                                        Erase strMonthPayDivSchDiv
                                        ReDim strMonthPayDivSchDiv(tblMonthPayDivSch.Rows.Count - 1)
                                        strMonthPayDivSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intMonthPayDivSchCount = 0
                                        For intMonthPayDivSch = 0 To tblMonthPayDivSch.Rows.Count - 1
                                            If CDate(tblMonthPayDivSch.Rows(intMonthPayDivSch).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strMonthPayDivSchDiv(intMonthPayDivSch) = tblMonthPayDivSch.Rows(intMonthPayDivSch).Item("MonthDesc") & " " & tblMonthPayDivSch.Rows(intMonthPayDivSch).Item("FiscalYear") & " on " & tblMonthPayDivSch.Rows(intMonthPayDivSch).Item("Quarter")
                                                strMonthPayDivSchError += strMonthPayDivSchDiv(intMonthPayDivSch) & vbCrLf
                                                intMonthPayDivSchCount += 1
                                            End If
                                        Next

                                        ' The continuation text closes the message whether or not
                                        ' any line was added; only a nonzero count shows it.
                                        strMonthPayDivSchError += clsErrorMsg.strClsErrorMsgRCont
                                        If intMonthPayDivSchCount > 0 Then
                                            If MsgBox(strMonthPayDivSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                Else
                    ' Matching start dates give each record only the start-key check, so there is
                    ' at most one prompt per record, and no end key is ever read.
                    If rdbYearToDate.Checked = True Then
                        ' Entry 2 is the single year key here, the same entry the differing-dates
                        ' path uses for its start year.
                        intYrID = arSelectedYrID(2)
                        ' As on the other path, Adj selects the monthly year-to-date lookup and
                        ' every other type the quarterly one.
                        If intPnLReportType = enuRecType.Adj Then
                            ' Year To Date's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test against MonthID. Records with a larger MonthID
                                ' are never checked on this path.
                                If intStartMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Previous Month
                                    tblYTDMthDLS = EPSLibrary.GetYTDMonPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intYrID, intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty result means nothing to report for this record on
                                    ' the only check it gets.
                                    If tblYTDMthDLS.Rows.Count > 0 Then
                                        Erase strDLSYTDDiv
                                        ReDim strDLSYTDDiv(tblYTDMthDLS.Rows.Count - 1)
                                        strYTDDLSError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intYTDMthDLSCount = 0
                                        For intYTDMthDLS = 0 To tblYTDMthDLS.Rows.Count - 1
                                            ' Rows starting on or after the record's ExpiryDate
                                            ' are skipped, so they add no line and do not raise
                                            ' the count.
                                            If CDate(tblYTDMthDLS.Rows(intYTDMthDLS).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strDLSYTDDiv(intYTDMthDLS) = tblYTDMthDLS.Rows(intYTDMthDLS).Item("MonthDesc") & " " & tblYTDMthDLS.Rows(intYTDMthDLS).Item("FiscalYear") & " on " & tblYTDMthDLS.Rows(intYTDMthDLS).Item("Quarter")
                                                strYTDDLSError += strDLSYTDDiv(intYTDMthDLS) & vbCrLf
                                                intYTDMthDLSCount += 1
                                            End If
                                        Next
                                        strYTDDLSError += clsErrorMsg.strClsErrorMsgRCont
                                        ' Declining this prompt returns False straight away; Yes
                                        ' moves on to the next record.
                                        If intYTDMthDLSCount > 0 Then
                                            If MsgBox(strYTDDLSError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' Non-Adj year-to-date with matching dates: QuarterID decides whether
                            ' the record is checked, while MonthID is passed to the lookup.
                            For intDLS = 0 To .Rows.Count - 1
                                ' A record whose QuarterID exceeds entry 0 is never looked up
                                ' here, since there is no end-key check on this path.
                                If intStartMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Previous Month
                                    tblYTDQtrDLS = EPSLibrary.GetYTDQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intYrID, intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' The quarterly year-to-date table for the start key alone
                                    ' decides whether this record prompts.
                                    If tblYTDQtrDLS.Rows.Count > 0 Then
                                        Erase strYTDQtrDiv
                                        ReDim strYTDQtrDiv(tblYTDQtrDLS.Rows.Count - 1)
                                        strDLSYTDError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intYTDQtrDLSCount = 0
                                        For intYTDQtrDLS = 0 To tblYTDQtrDLS.Rows.Count - 1
                                            If CDate(tblYTDQtrDLS.Rows(intYTDQtrDLS).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strYTDQtrDiv(intYTDQtrDLS) = tblYTDQtrDLS.Rows(intYTDQtrDLS).Item("MonthDesc") & " " & tblYTDQtrDLS.Rows(intYTDQtrDLS).Item("FiscalYear") & " on " & tblYTDQtrDLS.Rows(intYTDQtrDLS).Item("Quarter")
                                                strDLSYTDError += strYTDQtrDiv(intYTDQtrDLS) & vbCrLf
                                                intYTDQtrDLSCount += 1
                                            End If
                                        Next
                                        strDLSYTDError += clsErrorMsg.strClsErrorMsgRCont
                                        ' Only a nonzero count of before-expiry rows shows the
                                        ' prompt.
                                        If intYTDQtrDLSCount > 0 Then
                                            If MsgBox(strDLSYTDError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Else 'Header
                        ' Header path on matching dates reads no array entry beyond entry 0; the
                        ' radio buttons are again tested in the order Yearly, Quarter, Month.
                        If rdbYearly.Checked = True Then
                            ' Yearly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test against YearID. The lookup below spells the
                                ' column MonthiD, which the case-insensitive name fallback still
                                ' resolves to MonthID.
                                If intStartMthID >= .Rows(intDLS).Item("YearID") Then
                                    '' Previous Month
                                    tblYrPayDivSch = EPSLibrary.GetPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthiD"))
                                    ' An empty yearly result means no prompt for this record.
                                    If tblYrPayDivSch.Rows.Count > 0 Then
                                        Erase strYrPayDivSchDiv
                                        ReDim strYrPayDivSchDiv(tblYrPayDivSch.Rows.Count - 1)
                                        strYrPayDivSchError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intYrPayDivSchCount = 0
                                        For intYrPayDivSch = 0 To tblYrPayDivSch.Rows.Count - 1
                                            ' Yearly rows are filtered by the same strict
                                            ' before-expiry comparison, with both sides converted
                                            ' to Date.
                                            If CDate(tblYrPayDivSch.Rows(intYrPayDivSch).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strYrPayDivSchDiv(intYrPayDivSch) = tblYrPayDivSch.Rows(intYrPayDivSch).Item("MonthDesc") & " " & tblYrPayDivSch.Rows(intYrPayDivSch).Item("FiscalYear") & " on " & tblYrPayDivSch.Rows(intYrPayDivSch).Item("Quarter")
                                                strYrPayDivSchError += strYrPayDivSchDiv(intYrPayDivSch) & vbCrLf
                                                intYrPayDivSchCount += 1
                                            End If
                                        Next
                                        strYrPayDivSchError += clsErrorMsg.strClsErrorMsgRCont
                                        ' The prompt is shown only when some yearly row was
                                        ' listed.
                                        If intYrPayDivSchCount > 0 Then
                                            If MsgBox(strYrPayDivSchError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        ElseIf rdbQuarter.Checked = True Then
                            ' Quarterly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test against QuarterID for the quarterly header check.
                                ' No end-key test follows on this path.
                                If intStartMthID >= .Rows(intDLS).Item("QuarterID") Then
                                    '' Previous Month
                                    tblQtrPayDivDLS = EPSLibrary.GetQtrPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' No quarterly rows for the start key means this record passes
                                    ' without a prompt.
                                    If tblQtrPayDivDLS.Rows.Count > 0 Then
                                        Erase strQtrPayDivDLSDiv
                                        ReDim strQtrPayDivDLSDiv(tblQtrPayDivDLS.Rows.Count - 1)
                                        strQtrPayDivDLSError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intQtrPayDivDLSCount = 0
                                        For intQtrPayDivDLS = 0 To tblQtrPayDivDLS.Rows.Count - 1
                                            If CDate(tblQtrPayDivDLS.Rows(intQtrPayDivDLS).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strQtrPayDivDLSDiv(intQtrPayDivDLS) = tblQtrPayDivDLS.Rows(intQtrPayDivDLS).Item("MonthDesc") & " " & tblQtrPayDivDLS.Rows(intQtrPayDivDLS).Item("FiscalYear") & " on " & tblQtrPayDivDLS.Rows(intQtrPayDivDLS).Item("Quarter")
                                                strQtrPayDivDLSError += strQtrPayDivDLSDiv(intQtrPayDivDLS) & vbCrLf
                                                intQtrPayDivDLSCount += 1
                                            End If
                                        Next
                                        strQtrPayDivDLSError += clsErrorMsg.strClsErrorMsgRCont
                                        ' Yes moves on to the next record; any other answer stops
                                        ' the whole check with False.
                                        If intQtrPayDivDLSCount > 0 Then
                                            If MsgBox(strQtrPayDivDLSError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If

                                End If

                            Next
                        ElseIf rdbMonth.Checked = True Then
                            ' Monthly's Interest Payable Schedule
                            For intDLS = 0 To .Rows.Count - 1
                                ' Start-key test against MonthID for the monthly header check, the
                                ' last branch.
                                If intStartMthID >= .Rows(intDLS).Item("MonthID") Then
                                    '' Previous Month
                                    tblMonthPayDivDLS = EPSLibrary.GetMonthPayDivScheduleZeroAmt("DisCounted", .Rows(intDLS).Item("ID"), intStartMthID, .Rows(intDLS).Item("MonthID"))
                                    ' An empty monthly result leaves this record without a prompt.
                                    If tblMonthPayDivDLS.Rows.Count > 0 Then
                                        Erase strMonthPayDivDLSDiv
                                        ReDim strMonthPayDivDLSDiv(tblMonthPayDivDLS.Rows.Count - 1)
                                        strMonthPayDivDLSError = clsErrorMsg.strClsErrorMsgRProvision("bond", .Rows(intDLS).Item("Name"))
                                        intMonthPayDivDLSCount = 0
                                        For intMonthPayDivDLS = 0 To tblMonthPayDivDLS.Rows.Count - 1
                                            ' Only monthly rows starting before the record's
                                            ' ExpiryDate are listed in the message.
                                            If CDate(tblMonthPayDivDLS.Rows(intMonthPayDivDLS).Item("StartDate")) < CDate(.Rows(intDLS).Item("ExpiryDate")) Then
                                                strMonthPayDivDLSDiv(intMonthPayDivDLS) = tblMonthPayDivDLS.Rows(intMonthPayDivDLS).Item("MonthDesc") & " " & tblMonthPayDivDLS.Rows(intMonthPayDivDLS).Item("FiscalYear") & " on " & tblMonthPayDivDLS.Rows(intMonthPayDivDLS).Item("Quarter")
                                                strMonthPayDivDLSError += strMonthPayDivDLSDiv(intMonthPayDivDLS) & vbCrLf
                                                intMonthPayDivDLSCount += 1
                                            End If
                                        Next
                                        strMonthPayDivDLSError += clsErrorMsg.strClsErrorMsgRCont
                                        If intMonthPayDivDLSCount > 0 Then
                                            ' The final prompt pattern: No, or anything other than
                                            ' Yes, returns False; Yes continues with the next
                                            ' record.
                                            If MsgBox(strMonthPayDivDLSError, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If

                            Next
                        End If
                    End If
                End If
            End If
        End With
        ' Reached when there are no master records, when no period radio button is checked, or
        ' when every prompt shown was answered Yes.
        Return True
    End Function

#End Region


End Class
