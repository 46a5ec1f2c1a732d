' Checks that stored market price data covers the period of a market price report before the
' report runs. MarketPriceValidation runs checks only when getCountOfOptionAndWarrant returns a
' positive count for the period. It picks the daily or weekly check by record type, and the period
' kind by which radio button is checked. It makes one pass over the requested dates. When the
' requested start differs from the company start date, it makes a second pass over the company
' financial year, with its labels taken from DataTables. checkDailyMarketPrice and
' checkWeeklyMarketPrice compare stored row counts with the counts the range needs and show a
' message box; the first failed check ends validation with False.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports LorviRix
Module clsReportValidation
    'purpose: to validate a criteria of market price report
    Public Function MarketPriceValidation(ByVal strStartDate As String, ByVal strEndDate As String, _
                                   ByVal intMrkPriceRecordType As Short, _
                                   ByVal objRbtnYearToDate As TSi_RadioButton, _
                                   ByVal objRbtnYear As TSi_RadioButton, _
                                   ByVal objRbtnQuarter As TSi_RadioButton, _
                                   ByVal objRbtnMonth As TSi_RadioButton, _
                                   ByVal objCboYear As TSi_ComboBox, _
                                   ByVal objCboQuarter As TSi_ComboBox, _
                                   ByVal objCboMonth As TSi_ComboBox, _
                                   ByVal strCoStartDate As String, ByVal strCoEndDate As String, _
                                   ByVal objDtblYear As DataTable) As Boolean
        '////////// Begin - Coding existing market price record ////////////
        Dim intOptionPeriod As Integer
        Dim strMonth As String, arrstrMonth() As String
        Dim strSelectYear As String
        Dim arrSelectMon() As String
        Dim strXpyQtr As String
        Dim arrXpyQtr() As String
        Dim strXpyMon As String
        Dim arrXpyMon() As String
        Dim strSpotQtr As String, arrSpotQtr() As String
        Dim strSpotMon As String, arrSpotMon() As String
        Dim dtblSpotMonth As DataTable, dtblSpotQuarter As DataTable
        Dim blnOptionPeriod As Boolean

        ' Count of option and warrant records for the requested period; zero skips the whole first
        ' pass, though the company-year pass below can still run.
        intOptionPeriod = getCountOfOptionAndWarrant(strStartDate, strEndDate)
        blnOptionPeriod = intOptionPeriod > 0
        'check this report with all option periods
        If blnOptionPeriod Then
            ' Record type 0 selects the daily check and any other value the weekly one. Only the
            ' first checked button in the order year-to-date, year, quarter, month is used, and
            ' with none checked nothing is checked.
            If intMrkPriceRecordType = 0 Then
                If objRbtnYearToDate.Checked Then
                    'disable year to date for daily mkt price
                    If Not checkDailyMarketPrice(strStartDate, strEndDate, objRbtnYearToDate) Then
                        Return False
                    End If
                ElseIf objRbtnYear.Checked Then
                    ' The year combo's text is passed unchanged as the year label for the error
                    ' message.
                    If Not checkDailyMarketPrice(strStartDate, strEndDate, objRbtnYear, objCboYear.Text) Then
                        Return False
                    End If
                ElseIf objRbtnQuarter.Checked Then
                    If Not checkDailyMarketPrice(strStartDate, strEndDate, objRbtnQuarter, objCboYear.Text, objCboQuarter.Text) Then
                        Return False
                    End If
                ElseIf objRbtnMonth.Checked Then
                    strMonth = objCboMonth.Text
                    ' Only the first space-separated word of the month text is kept, so "March
                    ' 2020" becomes "March"; Split of an empty string still returns one element,
                    ' so index 0 exists.
                    arrstrMonth = Split(Trim(strMonth), " ")
                    'disable a month of all last year
                    If Not checkDailyMarketPrice(strStartDate, strEndDate, objRbtnMonth, objCboYear.Text, arrstrMonth(0)) Then
                        Return False
                    End If
                End If
            Else
                ' Weekly branch mirrors the daily one above, with the same button order and the
                ' same month-word extraction.
                If objRbtnYearToDate.Checked Then
                    'disable year to date for daily mkt price
                    If Not checkWeeklyMarketPrice(strStartDate, strEndDate, objRbtnYearToDate) Then
                        Return False
                    End If
                ElseIf objRbtnYear.Checked Then
                    If Not checkWeeklyMarketPrice(strStartDate, strEndDate, objRbtnYear, objCboYear.Text) Then
                        Return False
                    End If
                ElseIf objRbtnQuarter.Checked Then
                    If Not checkWeeklyMarketPrice(strStartDate, strEndDate, objRbtnQuarter, objCboYear.Text, objCboQuarter.Text) Then
                        Return False
                    End If
                ElseIf objRbtnMonth.Checked Then
                    strSelectYear = objCboMonth.Text
                    arrSelectMon = Split(Trim(strSelectYear), " ")
                    'disable a month of all last year
                    If Not checkWeeklyMarketPrice(strStartDate, strEndDate, objRbtnMonth, objCboYear.Text, arrSelectMon(0)) Then
                        Return False
                    End If
                End If
            End If
        End If
        '////////// End - Coding existing market price record ////////////

        'Change expiry date into company financial year
        If strStartDate <> strCoStartDate Then
            ' Month and quarter description tables built from the year combo; in this pass they
            ' supply the labels in place of the combo texts.
            dtblSpotMonth = bindCbMonthPrevious(objCboYear)
            dtblSpotQuarter = BindCbQuarter2(objCboYear)
            ' Recounted for the company dates, so this pass depends only on options and warrants
            ' in the company year.
            intOptionPeriod = getCountOfOptionAndWarrant(strCoStartDate, strCoEndDate)
            blnOptionPeriod = intOptionPeriod > 0
            'check this report with all option periods
            If blnOptionPeriod Then
                If intMrkPriceRecordType = 0 Then
                    If objRbtnYearToDate.Checked Then
                        'disable year to date for daily mkt price
                        If Not checkDailyMarketPrice(strCoStartDate, strCoEndDate, objRbtnYearToDate) Then
                            Return False
                        End If
                    ElseIf objRbtnYear.Checked Then
                        ' The year row is read one position below the combo's selected index, so
                        ' the combo is expected to carry one extra leading entry compared with
                        ' objDtblYear; that row's FiscalYear becomes the year label.
                        If Not checkDailyMarketPrice(strCoStartDate, strCoEndDate, objRbtnYear, _
                                        objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear")) Then
                            Return False
                        End If
                    ElseIf objRbtnQuarter.Checked Then
                        strXpyQtr = ""
                        With dtblSpotQuarter
                            ' Clamps the quarter index to the table. With 4 rows, index 2 gives 3
                            ' < 4 and reads row 2, while index 3 or higher reads the last row,
                            ' which for index 3 is the same row.
                            If (objCboQuarter.SelectedIndex + 1) < .Rows.Count Then
                                strXpyQtr = .Rows(objCboQuarter.SelectedIndex).Item("Description")
                            Else
                                strXpyQtr = .Rows(.Rows.Count - 1).Item("Description")
                            End If
                        End With
                        ' The first two words of the description are rejoined with one space as
                        ' the quarter label, so a description with fewer than two words makes
                        ' arrXpyQtr(1) out of range.
                        arrXpyQtr = Split(Trim(strXpyQtr), " ")
                        If Not checkDailyMarketPrice(strCoStartDate, strCoEndDate, objRbtnQuarter, _
                                    objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear"), _
                                    arrXpyQtr(0) & " " & arrXpyQtr(1)) Then
                            Return False
                        End If
                    ElseIf objRbtnMonth.Checked Then
                        strXpyMon = ""
                        With dtblSpotMonth
                            ' The same clamping, tested the other way round. With 12 rows, index
                            ' 11 gives 12 > 12, which is false, so row 11 is read; index 12 reads
                            ' the last row.
                            If (objCboMonth.SelectedIndex + 1) > .Rows.Count Then
                                strXpyMon = .Rows(.Rows.Count - 1).Item("Description")
                            Else
                                strXpyMon = .Rows(objCboMonth.SelectedIndex).Item("Description")
                            End If
                        End With
                        ' Only the first word of the month description is passed as the label.
                        arrXpyMon = Split(Trim(strXpyMon), " ")
                        'disable a month of all last year
                        If Not checkDailyMarketPrice(strCoStartDate, strCoEndDate, objRbtnMonth, _
                                objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear"), arrXpyMon(0)) Then
                            Return False
                        End If
                    End If
                Else
                    ' Weekly branch of the company-year pass, using the same row lookups and
                    ' clamping as the daily branch above.
                    If objRbtnYearToDate.Checked Then
                        'disable year to date for daily mkt price
                        If Not checkWeeklyMarketPrice(strCoStartDate, strCoEndDate, objRbtnYearToDate) Then
                            Return False
                        End If
                    ElseIf objRbtnYear.Checked Then
                        If Not checkWeeklyMarketPrice(strCoStartDate, strCoEndDate, objRbtnYear, _
                                          objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear")) Then
                            Return False
                        End If
                    ElseIf objRbtnQuarter.Checked Then
                        strSpotQtr = ""
                        With dtblSpotQuarter
                            If (objCboQuarter.SelectedIndex + 1) < .Rows.Count Then
                                strSpotQtr = .Rows(objCboQuarter.SelectedIndex).Item("Description")
                            Else
                                strSpotQtr = .Rows(.Rows.Count - 1).Item("Description")
                            End If
                        End With
                        arrSpotQtr = Split(Trim(strSpotQtr), " ")
                        If Not checkWeeklyMarketPrice(strCoStartDate, strCoEndDate, objRbtnQuarter, _
                                    objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear"), _
                                    arrSpotQtr(0) & " " & arrSpotQtr(1)) Then
                            Return False
                        End If
                    ElseIf objRbtnMonth.Checked Then
                        strSpotMon = ""
                        With dtblSpotMonth
                            If (objCboMonth.SelectedIndex + 1) > .Rows.Count Then
                                strSpotMon = .Rows(.Rows.Count - 1).Item("Description")
                            Else
                                strSpotMon = .Rows(objCboMonth.SelectedIndex).Item("Description")
                            End If
                        End With
                        arrSpotMon = Split(Trim(strSpotMon), " ")
                        'disable a month of all last year
                        If Not checkWeeklyMarketPrice(strCoStartDate, strCoEndDate, objRbtnMonth, _
                                   objDtblYear.Rows(objCboYear.SelectedIndex - 1).Item("FiscalYear"), _
                                    arrSpotMon(0)) Then
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        ' Reached when no check ran or every check that ran passed.
        Return True
    End Function
    ''' <summary>
    ''' Passes only when the daily table holds exactly as many rows in the range as the range has
    ''' calendar days; a shortfall or a surplus both fail.
    ''' </summary>
    Public Function checkDailyMarketPrice(ByVal strStartDate As String, ByVal strEndDate As String, _
                                         ByVal objRadioBtn As Object, Optional ByVal strYear As String = "", _
                                         Optional ByVal strQtrMon As String = "") As Boolean
        Dim strErrorMsg As String = ""
        Dim intNumOfDayInInput As Integer
        Dim strCheckSource As String
        Dim intNumOfDayInSource As Integer

        ' Inclusive day count: 1 Jan to 31 Jan gives DateDiff 30, plus 1, so 31 rows are expected.
        intNumOfDayInInput = DateDiff("d", _
                            strStartDate, _
                            strEndDate) + 1
        ' Dates are concatenated into the SQL between # delimiters, so they must be strings the
        ' database accepts as date literals.
        strCheckSource = "SELECT Count(ID) FROM MarketPriceDaily" & _
                            " WHERE PriceDate >= #" & strStartDate & _
                            "# AND PriceDate <= #" & strEndDate & "#"
        intNumOfDayInSource = SelectInt32FromDB(strCheckSource)
        ' On a mismatch the message is chosen by the radio button's caption. A caption that
        ' matches none of the four leaves the message empty, and the box is still shown before
        ' returning False.
        If intNumOfDayInSource <> intNumOfDayInInput Then
            If objRadioBtn.Text = "Year to Date Report" Then
                strErrorMsg = strClsErrorMsgRNoYearToDateDaily(strStartDate, strEndDate)
            ElseIf objRadioBtn.Text = "Yearly Basis Report" Then
                ' Quarterly and monthly both use the two-argument form, with strQtrMon carrying
                ' the quarter or month label.
                strErrorMsg = strClsErrorMsgRNoDaily(strYear)
            ElseIf objRadioBtn.Text = "Quarterly Report" Then
                strErrorMsg = strClsErrorMsgRNoDaily(strYear, strQtrMon)
            ElseIf objRadioBtn.Text = "Monthly Report" Then
                strErrorMsg = strClsErrorMsgRNoDaily(strYear, strQtrMon)
            End If
            MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Passes when at least as many weekly rows exist as the range spans weeks. A shortfall lets
    ''' the user choose whether to continue, and no rows at all fails outright.
    ''' </summary>
    Public Function checkWeeklyMarketPrice(ByVal strStartDate As String, ByVal strEndDate As String, _
                                         ByVal objRadiobtn As Object, Optional ByVal strYear As String = "", _
                                         Optional ByVal strQtrMon As String = "") As Boolean
        Dim intDayNum As Object, intDayOfYear As Object
        Dim intNumOfWeekInInput As Integer
        Dim arrStartDate() As String, arrEndDate() As String
        Dim intStartWeekNum As Integer, intEndWeekNum As Integer
        Dim intNumOfWeekInSource As Integer
        Dim strCheckSource As String, strErroMsg As String
        'change the period to weekly
        arrStartDate = Split(Trim(strStartDate), " ")
        intStartWeekNum = getWeekNumber(strStartDate, CInt(arrStartDate(2)))
        arrEndDate = Split(Trim(strEndDate), " ")
        intEndWeekNum = getWeekNumber(strEndDate, CInt(arrEndDate(2)))
        ' The expected week count is inclusive: start week 10 and end week 13 give 4.
        intNumOfWeekInInput = intEndWeekNum - intStartWeekNum + 1
        ' Weekday 1 means Sunday here because FirstDayOfWeek.Sunday is passed; both results are
        ' held as Object and compared with = under Option Strict Off.
        intDayNum = DatePart(DateInterval.Weekday, CDate(strStartDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        intDayOfYear = DatePart(DateInterval.DayOfYear, CDate(strStartDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

        ' When the start is neither day 1 of the year nor a Sunday, one week is removed from the
        ' expected count. The query below counts only rows whose WeekStart is on or after
        ' strStartDate.
        If Not intDayOfYear = 1 Then
            If Not intDayNum = 1 Then
                intNumOfWeekInInput = intNumOfWeekInInput - 1
            End If
        End If

        strCheckSource = "SELECT Count(ID) FROM MarketPriceWeekly" & _
                           " WHERE WeekStart >=#" & strStartDate & _
                           "# AND WeekStart <=#" & strEndDate & "#"
        ' The scalar count returned for the query is used directly as the number of stored weeks.
        intNumOfWeekInSource = SelectInt32FromDB(strCheckSource)
        strErroMsg = ""
        ' No weekly rows at all is a hard failure, whatever number of weeks was expected.
        If intNumOfWeekInSource = 0 Then
            If objRadiobtn.Text = "Year to Date Report" Then
                strErroMsg = strClsErrorMsgRNoYearToDateWeekly(strStartDate, strEndDate)
            ElseIf objRadiobtn.Text = "Yearly Basis Report" Then
                strErroMsg = strClsErrorMsgRNoWeekly(strYear)
            ElseIf objRadiobtn.Text = "Quarterly Report" Then
                strErroMsg = strClsErrorMsgRNoWeekly(strYear, strQtrMon)
            ElseIf objRadiobtn.Text = "Monthly Report" Then
                strErroMsg = strClsErrorMsgRNoWeekly(strYear, strQtrMon)
            End If
            MsgBox(strErroMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        ElseIf intNumOfWeekInSource < intNumOfWeekInInput Then
            If objRadiobtn.Text = "Year to Date Report" Then
                strErroMsg = strClsErrorMsgRYearToDateWeekly(strStartDate, strEndDate)
            ElseIf objRadiobtn.Text = "Yearly Basis Report" Then
                strErroMsg = strClsErrorMsgRWeekly(strYear)
            ElseIf objRadiobtn.Text = "Quarterly Report" Then
                strErroMsg = strClsErrorMsgRWeekly(strYear, strQtrMon)
            ElseIf objRadiobtn.Text = "Monthly Report" Then
                strErroMsg = strClsErrorMsgRWeekly(strYear, strQtrMon)
            End If
            If MsgBox(strErroMsg, MsgBoxStyle.Question Or MsgBoxStyle.Exclamation _
                         Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, strErrorMsgTitle) = _
                            MsgBoxResult.Yes Then
                Return True
            Else
                Return False
            End If
        End If
        ' A count equal to or above the expected weeks passes without any message.
        Return True
    End Function

End Module
