''' <summary>
''' Builds the anti-dilution report tables. AntiDilutedReport gives each reporting period a titled
''' block of per-row wording, formula text and share amounts, followed by a Total row. ADMarketPrice
''' builds the matching average-market-price block, split into an Option group and a Warrant group.
''' Each public function creates its own BuildDataTable, selects rows from the caller's table with
''' filter expressions, passes each selection to a private helper that builds a sub-table, and
''' appends that sub-table as rows. The helpers take sentence templates from AntiDilutionReportWord,
''' AntiDilutionReportTransWord and marketPriceText, and formula text from the four formula
''' functions. The module-level fields hold working state that every call overwrites.
''' </summary>
Module clsPrepareReportAntidilution

    Private intRows As Integer
    ''' <summary>
    ''' Running total of colCYrDil for the current period. It is module-level, so AntiDilutedReport
    ''' sets it to zero at the start of each period before summing.
    ''' </summary>
    Private decTotal As Decimal
    Private strSelectCmd As String
    ''' <summary>
    ''' Holds the latest Select result in AntiDilutedReport and ADMarketPrice, and each Select
    ''' replaces it. filterAntiDilutionDataTable and BuildAverageMarketPriceTbl declare a parameter
    ''' with the same name, which hides this field inside them.
    ''' </summary>
    Private dr() As DataRow
    ''' <summary>
    ''' Report rows tagged for the current period, read back out of the assembled table to compute
    ''' that period's Total row.
    ''' </summary>
    Private drCal() As DataRow

    ''' <summary>
    ''' Assembles the report for up to two periods. For each period it adds a title, then three
    ''' selections in the fixed order intTypeRedeemp, intTypeConvert, intTypeBalance, which sets the
    ''' row order of the output. It then adds a Total row. strPassFail is matched against CRADResult
    ''' for period 1 and PRADResult for period 2. strCoEndDate is used only in the period 2 title,
    ''' and it defaults to an empty string.
    ''' </summary>
    Public Function AntiDilutedReport(ByVal intYRRpt As Int16, ByVal objDataTable As DataTable,
                                      ByVal drCumExRight() As DataRow, ByVal strType As String,
                                      ByVal strPassFail As String, ByVal intTypeBalance As Int16,
                                      ByVal intTypeConvert As Int16, ByVal intTypeRedeemp As Int16,
                                      ByVal strCrEndDate As String, ByVal intRICount As Integer,
                                      ByVal intRISplit As Int16, ByVal intRIConvSecurities As Int16,
                                      Optional ByVal strCoEndDate As String = "") As DataTable
        Dim objBuildDataTable As New BuildDataTable
        ' CreateDt_ReportData is called before any AddDtReportRow. Every builder in this module
        ' follows that order.
        Call objBuildDataTable.CreateDt_ReportData()

        ' Only counter values 1 and 2 match a branch. An intYRRpt above 2 adds nothing for the
        ' extra counters, and 0 or less returns a table with no rows.
        For intRptYearCounter As Integer = 1 To intYRRpt
            ' Without this reset, period 2's Total would also include the amounts summed for
            ' period 1, because decTotal outlives the loop iteration.
            decTotal = 0
            ' Period 1 filters on CRADResult and passes counter 1 to the helper. The helper then
            ' reads the CRYDays columns and tags its rows CRCal.
            If intRptYearCounter = 1 Then
                'for financial year end
                strSelectCmd = "CRADResult = '" & strPassFail & "' and TransType = " & intTypeRedeemp        '25
                ' strPassFail is placed between single quotes inside the filter expression, so it
                ' must not contain a quote character. The type code is placed as a bare number.
                dr = objDataTable.Select(strSelectCmd)
                ' The title row is added even when the Select found nothing, so every period block
                ' has a heading. Only the detail rows depend on matches.
                objBuildDataTable.AddDtReportRow("Assumed conversion of " & strType & " for the period ended " &
                                                    strCrEndDate, "", "", "", "", "", "Title")
                ' The helper returns a whole DataTable, and this AddDtReportRow overload appends
                ' its rows after the title in selection order.
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight, _
                                                                                                intTypeRedeemp, _
                                                                                                intRptYearCounter,
                                                                                                intRICount, intRISplit,
                                                                                                intRIConvSecurities))
                'pass
                strSelectCmd = "CRADResult = '" & strPassFail & "' and TransType = " & intTypeConvert       '26
                dr = objDataTable.Select(strSelectCmd)
                ' The second selection's rows follow the first's, so the three groups appear in
                ' parameter order rather than in table order.
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight, _
                                                                                               intTypeConvert, _
                                                                                               intRptYearCounter,
                                                                                               intRICount, intRISplit,
                                                                                               intRIConvSecurities))
                'convert
                strSelectCmd = "CRADResult = '" & strPassFail & "' and TransType = " & intTypeBalance         '27
                dr = objDataTable.Select(strSelectCmd)
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight,
                                                                                               intTypeBalance, _
                                                                                               intRptYearCounter,
                                                                                               intRICount, intRISplit,
                                                                                               intRIConvSecurities))
                'balance
                'count the amount of shares for the period end (CRCal)
                drCal = objBuildDataTable.theDataTable.select("ColExtra2 = 'CRCal'")
                ' This finds every row that filterAntiDilutionDataTable tagged CRCal during this
                ' period. Period 2 rows carry PRCal, so the two totals never mix even though both
                ' periods share one table.
                If drCal.Length > 0 Then
                    For intRows = 0 To drCal.Length - 1
                        ' The values are summed through late binding from the stored cells. For
                        ' example, rows holding 500, 1200 and 0 give decTotal 1700, and that value
                        ' is then formatted into the Total row.
                        decTotal = decTotal + drCal(intRows)("colCYrDil")
                    Next
                End If
                'end count the amount of shares for the period end (CRCal)
                If decTotal = 0 Then
                    ' A zero total, including the case with no tagged rows, writes the literal "0"
                    ' instead of passing zero through formatInteger.
                    objBuildDataTable.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                Else
                    objBuildDataTable.AddDtReportRow("Total", "", formatInteger(decTotal.ToString), "", "", "", "Total")
                End If

            ElseIf intRptYearCounter = 2 Then
                'for compare year end
                strSelectCmd = "PRADResult = '" & strPassFail & "' and TransType = " & intTypeRedeemp        '25
                ' Period 2 repeats period 1's three selections against PRADResult, and its title
                ' uses strCoEndDate.
                dr = objDataTable.Select(strSelectCmd)
                objBuildDataTable.AddDtReportRow("Assumed conversion of " & strType & " for the period ended " &
                                                    strCoEndDate, "", "", "", "", "", "Title")
                ' Counter 2 makes the helper read PRYDays and PRYDaysTotal and tag its rows PRCal.
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight, _
                                                                                                intTypeRedeemp, _
                                                                                                intRptYearCounter,
                                                                                                intRICount, intRISplit,
                                                                                                intRIConvSecurities))
                'pass
                strSelectCmd = "PRADResult = '" & strPassFail & "' and TransType = " & intTypeConvert       '26
                dr = objDataTable.Select(strSelectCmd)
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight, _
                                                                                               intTypeConvert, _
                                                                                               intRptYearCounter,
                                                                                               intRICount, intRISplit,
                                                                                               intRIConvSecurities))
                'convert
                strSelectCmd = "PRADResult = '" & strPassFail & "' and TransType = " & intTypeBalance         '27
                dr = objDataTable.Select(strSelectCmd)
                If dr.Length > 0 Then objBuildDataTable.AddDtReportRow(filterAntiDilutionDataTable(dr, drCumExRight, _
                                                                                               intTypeBalance, _
                                                                                               intRptYearCounter,
                                                                                               intRICount, intRISplit,
                                                                                               intRIConvSecurities))
                'balance
                'count the amount of shares for the period end (PRCal)
                drCal = objBuildDataTable.theDataTable.select("ColExtra2 = 'PRCal'")
                ' Period 2 also reads the colCYrDil column. Only the tag it selects on differs
                ' from period 1.
                If drCal.Length > 0 Then
                    For intRows = 0 To drCal.Length - 1
                        decTotal = decTotal + drCal(intRows)("colCYrDil")
                    Next
                End If
                'end count the amount of shares for the period end (PRCal)
                'balance
                If decTotal = 0 Then
                    objBuildDataTable.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                Else
                    objBuildDataTable.AddDtReportRow("Total", "", formatInteger(decTotal.ToString), "", "", "", "Total")
                End If

            End If
        Next
        ' The return value takes the table reference before DisposeDataTable is called on the
        ' builder.
        AntiDilutedReport = objBuildDataTable.theDataTable
        objBuildDataTable.DisposeDataTable()
    End Function

    ''' <summary>
    ''' Turns each selected row into one report row made of wording, formula text and amount.
    ''' IntTransType is fixed for the whole call, so either every row gets wording or, for a code
    ''' not listed in the first Select Case, every row's wording stays empty. intYearInReport
    ''' selects the C or P day columns and the CRCal or PRCal tag. drCumExRight supplies the cum and
    ''' ex prices for the factors appended when RIId names rights issues.
    ''' </summary>
    Private Function filterAntiDilutionDataTable(ByVal dr() As DataRow, ByVal drCumExRight() As DataRow,
                                                 ByVal IntTransType As Int16,
                                                 ByVal intYearInReport As Int16,
                                                 ByVal intRICount As Integer,
                                                 ByVal intRISplit As Int16,
                                                 ByVal intRIConvSecurities As Int16) As DataTable
        ' These are declared outside the loop and reassigned for each row. If intYearInReport is
        ' neither 1 nor 2, the formula stays "" and the amount stays 0 for every row.
        Dim strWord As String = ""
        Dim strFormula As String = ""
        Dim decAmount As Decimal = 0
        Dim objBuildDataTable As New BuildDataTable
        Call objBuildDataTable.CreateDt_ReportData()

        Dim i As Integer, j As Integer
        ' One output row per input row, in input order. An empty dr gives an empty table, though
        ' AntiDilutedReport only calls this with at least one row.
        For i = 0 To dr.Length - 1
            '''''''''''''''''''Word Report
            Select Case IntTransType
                ' Codes 6, 18 and 10, 12 both use the non-option pre-conversion wording, which
                ' names the actual transaction date.
                Case 6, 18
                    strWord = AntiDilutionReportTransWord("NonOptionTrans", dr, i, intRICount, intRISplit)
                Case 10, 12
                    strWord = AntiDilutionReportTransWord("NonOptionTrans", dr, i, intRICount, intRISplit)
                ' Codes 9 and 11 use the plain wording with no transaction date. The period
                ' columns are consulted only when intRICount is non-zero and intRISplit is not 1.
                Case 9, 11
                    If intRICount = 0 Then
                        strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                           clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                    ElseIf intRISplit = 1 Then
                        strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                           clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                    Else
                        ' And evaluates both sides. Plain wording needs both columns empty, and
                        ' text in either one selects the template that appends "[from ... to
                        ' ...]".
                        If dr(i)("PeriodStart") = "" And dr(i)("PeriodEnd") = "" Then
                            strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                           clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        Else
                            ' The empty string fills the transaction-date slot, which this
                            ' template does not print.
                            strWord = AntiDilutionReportWord("AssummedConversionRunTimeAddRow", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                                                             clsLibrary.formatDate(dr(i)("ShareIssueDate")), _
                                                                                "", dr(i)("PeriodStart"), dr(i)("PeriodEnd"))


                        End If
                    End If

                ' Codes 13, 14 and 20, 21 use the option wording, which can add a market-price
                ' warning.
                Case 13, 14
                    'option
                    strWord = AntiDilutionReportTransWord("OptionTrans", dr, i, intRICount, intRISplit)
                ' Codes 15, 16 follow the 9, 11 structure. In each of the three RI branches, a
                ' MarketPrice of zero prefixes "(Warning no market price detected) ".
                Case 15, 16
                    If intRICount = 0 Then
                        If dr(i)("MarketPrice") = 0.0 Then
                            strWord = "(Warning no market price detected) " & _
                              AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        Else
                            strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                              clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        End If
                    ElseIf intRISplit = 1 Then
                        If dr(i)("MarketPrice") = 0.0 Then
                            strWord = "(Warning no market price detected) " & _
                              AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        Else
                            strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                              clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        End If
                    Else
                        If dr(i)("PeriodStart") = "" And dr(i)("PeriodEnd") = "" Then
                            If dr(i)("MarketPrice") = 0.0 Then
                                strWord = "(Warning no market price detected) " & _
                                      AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                            Else
                                strWord = AntiDilutionReportWord("AssummedConversion", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                                clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                            End If

                        Else
                            ' Here the row has a period range and no market price, so the text
                            ' gets both the warning prefix and the range suffix.
                            If dr(i)("MarketPrice") = 0.0 Then
                                strWord = "(Warning no market price detected) " & _
                                      AntiDilutionReportWord("AssummedConversionRunTimeAddRow", dr(i)("Balance"), dr(i)("ShareCategory"), _
                                                               clsLibrary.formatDate(dr(i)("ShareIssueDate")), "", _
                                                               dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                            Else
                                strWord = AntiDilutionReportWord("AssummedConversionRunTimeAddRow", dr(i)("Balance"), dr(i)("ShareCategory"),
                                                                                             clsLibrary.formatDate(dr(i)("ShareIssueDate")), _
                                                                                "", dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                            End If

                        End If
                    End If

                Case 20, 21
                    'option
                    strWord = AntiDilutionReportTransWord("OptionTrans", dr, i, intRICount, intRISplit)
            End Select

            '''''''''''''''''''Formula Report
            Select Case intYearInReport
                'for financial year end
                Case 1
                    ' The six option-group codes get the exercise-price formula. Every other code
                    ' falls to Case Else and gets the ratio formula.
                    Select Case IntTransType
                        Case 13, 14, 15, 16, 20, 21
                            ' With no RI rows, or with intRISplit = 1, the no-RI text is used and
                            ' RIId is never read.
                            If intRICount = 0 Then
                                strFormula = AntiDilutionOptionWithNoRIFormulaText(dr, i, "C")
                            ElseIf intRISplit = 1 Then
                                strFormula = AntiDilutionOptionWithNoRIFormulaText(dr, i, "C")
                            Else
                                ' RIId "No" gets the base text with no factors. Any other RIId
                                ' gets the same base text and, only when intRIConvSecurities is 0,
                                ' one cum/ex factor for each ID it names.
                                If dr(i)("RIId") = "No" Then
                                    strFormula = AntiDilutionOptionWithRIFormulaText(dr, i, "C")
                                Else
                                    strFormula = AntiDilutionOptionWithRIFormulaText(dr, i, "C")

                                    If intRIConvSecurities = 0 Then
                                        ' Trim, then split on single spaces. RIId "3 7" gives the
                                        ' tokens "3" and "7", and each token is compared with
                                        ' every drCumExRight ID. Each match appends " * (cum /
                                        ' ex)", so cum 2.5 and ex 2.0 add a factor worth 1.25. A
                                        ' token with no matching row adds nothing, and a token
                                        ' matching two rows adds two factors.
                                        Dim strSplitRIId() As String = Split(Trim(dr(i)("RIId")), " ")
                                        Dim n As Integer
                                        For j = 0 To strSplitRIId.Length - 1
                                            For n = 0 To drCumExRight.Length - 1
                                                If strSplitRIId(j) = drCumExRight(n)("ID") Then
                                                    strFormula = strFormula & " * (" & _
                                                                            formatDecimal(drCumExRight(n)("CumRightPrice"), 4) & " / " & _
                                                                            formatDecimal(drCumExRight(n)("ExRightPrice"), 6) & ")"
                                                End If
                                            Next

                                        Next

                                    End If

                                End If
                            End If
                            ' The amount comes from ShareAmount, not from evaluating the formula
                            ' text, which is only displayed. The value goes through formatInteger
                            ' and back through CDec, so the formatted text must be parseable as a
                            ' number.
                            decAmount = CDec(formatInteger(dr(i)("ShareAmount")))
                        Case Else

                            ' Non-option codes follow the same RI branching, but use the ratio
                            ' text Balance * RatioTo / RatioFrom * days / total days.
                            If intRICount = 0 Then
                                strFormula = AntiDilutionNonOptionWithNoRIFormulaText(dr, i, "C")
                            ElseIf intRISplit = 1 Then
                                strFormula = AntiDilutionNonOptionWithNoRIFormulaText(dr, i, "C")
                            Else
                                If dr(i)("RIId") = "No" Then
                                    strFormula = AntiDilutionNonOptionWithRIFormulaText(dr, i, "C")
                                Else
                                    strFormula = AntiDilutionNonOptionWithRIFormulaText(dr, i, "C")

                                    If intRIConvSecurities = 0 Then
                                        ' This is the same token matching as in the option branch.
                                        ' Any factors multiply the whole ratio expression because
                                        ' they are appended at the end.
                                        Dim strSplitRIId() As String = Split(Trim(dr(i)("RIId")), " ")
                                        Dim n As Integer
                                        For j = 0 To strSplitRIId.Length - 1
                                            For n = 0 To drCumExRight.Length - 1
                                                If strSplitRIId(j) = drCumExRight(n)("ID") Then
                                                    strFormula = strFormula & " * (" & _
                                                                            formatDecimal(drCumExRight(n)("CumRightPrice"), 4) & " / " & _
                                                                            formatDecimal(drCumExRight(n)("ExRightPrice"), 6) & ")"
                                                End If
                                            Next

                                        Next
                                    End If


                                End If
                            End If
                            decAmount = CDec(formatInteger(dr(i)("ShareAmount")))
                    End Select

                ' Period 2 repeats period 1 with "P", so the formulas read PRYDays and
                ' PRYDaysTotal. The amount still comes from ShareAmount.
                Case 2
                    Select Case IntTransType
                        Case 13, 14, 15, 16, 20, 21
                            If intRICount = 0 Then
                                strFormula = AntiDilutionOptionWithNoRIFormulaText(dr, i, "P")
                            ElseIf intRISplit = 1 Then
                                strFormula = AntiDilutionOptionWithNoRIFormulaText(dr, i, "P")
                            Else
                                If dr(i)("RIId") = "No" Then
                                    strFormula = AntiDilutionOptionWithRIFormulaText(dr, i, "P")
                                Else
                                    strFormula = AntiDilutionOptionWithRIFormulaText(dr, i, "P")
                                    If intRIConvSecurities = 0 Then
                                        ' This uses the same cum/ex factor matching as in period
                                        ' 1, since drCumExRight is not period specific.
                                        Dim strSplitRIId() As String = Split(Trim(dr(i)("RIId")), " ")
                                        Dim n As Integer
                                        For j = 0 To strSplitRIId.Length - 1
                                            For n = 0 To drCumExRight.Length - 1
                                                If strSplitRIId(j) = drCumExRight(n)("ID") Then
                                                    strFormula = strFormula & " * (" & _
                                                                            formatDecimal(drCumExRight(n)("CumRightPrice"), 4) & " / " & _
                                                                            formatDecimal(drCumExRight(n)("ExRightPrice"), 6) & ")"
                                                End If
                                            Next

                                        Next

                                    End If

                                End If
                            End If
                            decAmount = CDec(formatInteger(dr(i)("ShareAmount")))
                        Case Else

                            If intRICount = 0 Then
                                strFormula = AntiDilutionNonOptionWithNoRIFormulaText(dr, i, "P")
                            ElseIf intRISplit = 1 Then
                                strFormula = AntiDilutionNonOptionWithNoRIFormulaText(dr, i, "P")
                            Else
                                If dr(i)("RIId") = "No" Then
                                    strFormula = AntiDilutionNonOptionWithRIFormulaText(dr, i, "P")
                                Else
                                    strFormula = AntiDilutionNonOptionWithRIFormulaText(dr, i, "P")
                                    If intRIConvSecurities = 0 Then
                                        Dim strSplitRIId() As String = Split(Trim(dr(i)("RIId")), " ")
                                        Dim n As Integer
                                        For j = 0 To strSplitRIId.Length - 1
                                            For n = 0 To drCumExRight.Length - 1
                                                If strSplitRIId(j) = drCumExRight(n)("ID") Then
                                                    strFormula = strFormula & " * (" & _
                                                                            formatDecimal(drCumExRight(n)("CumRightPrice"), 4) & " / " & _
                                                                            formatDecimal(drCumExRight(n)("ExRightPrice"), 6) & ")"
                                                End If
                                            Next

                                        Next

                                    End If

                                End If
                            End If
                            decAmount = CDec(formatInteger(dr(i)("ShareAmount")))
                    End Select
            End Select
            ' The tag decides which Total sums this row: CRCal for period 1 and PRCal for any
            ' other value.
            If intYearInReport = 1 Then
                'for financial year end
                objBuildDataTable.AddDtReportRow(strWord, strFormula, formatInteger(decAmount), "", "", "", "CRCal")
            Else
                objBuildDataTable.AddDtReportRow(strWord, strFormula, formatInteger(decAmount), "", "", "", "PRCal")
            End If
        Next

        ' The table reference is taken before the builder's DisposeDataTable is called, as in the
        ' other helpers.
        filterAntiDilutionDataTable = objBuildDataTable.theDataTable
        objBuildDataTable.DisposeDataTable()
    End Function

    ''' <summary>
    ''' All four templates begin "Assumed conversion of N Category shares issued on Date". The
    ''' pre-conversion ones add the actual conversion date, and the RunTimeAddRow ones add "[from
    ''' Start to End]". An unrecognised strType returns "". intBalance is a Long, so a fractional
    ''' Balance becomes a whole number on the way in. For example, "AssummedConversion" with 1000
    ''' and category X reads "Assumed conversion of 1000 X shares issued on" the date, with the
    ''' count as formatted by formatInteger.
    ''' </summary>
    Private Function AntiDilutionReportWord(ByVal strType As String, ByVal intBalance As Long, _
                                              ByVal strSubCat As String, ByVal strDate As String, _
                                              Optional ByVal strTransDate As String = "", _
                                              Optional ByVal strPeriodStart As String = "", _
                                              Optional ByVal strPeriodEnd As String = "") As String
        Dim strWordReport As String = ""


        Select Case strType
            Case "AssummedConversion"
                strWordReport = "Assumed conversion of " & _
                                formatInteger(intBalance) & " " & _
                                strSubCat & " shares issued on " & strDate

            Case "AssummedConversionRunTimeAddRow"
                strWordReport = "Assumed conversion of " & _
                                formatInteger(intBalance) & " " & _
                                strSubCat & " shares issued on " & strDate & _
                                " [from " & strPeriodStart & " to " & strPeriodEnd & "]"
            Case "preconversion"

                strWordReport = "Assumed conversion of " & _
                                formatInteger(intBalance) & " " & _
                                strSubCat & " shares issued on " & strDate & _
                                " for pre-conversion period (Actual conversion on " & strTransDate & ")"
            Case "preconversionRunTimeAddRow"

                strWordReport = "Assumed conversion of " & _
                                formatInteger(intBalance) & " " & _
                                strSubCat & " shares issued on " & strDate & _
                                " for pre-conversion period (Actual conversion on " & strTransDate & ")" & _
                                " [from " & strPeriodStart & " to " & strPeriodEnd & "]"

        End Select

        Return strWordReport
    End Function

    ''' <summary>
    ''' Chooses the pre-conversion wording for one row. With no RI or with intRISplit = 1, the date
    ''' shown is TransDate passed through clsLibrary.formatDate. In the RI case, ActualTransDate is
    ''' passed exactly as stored. "OptionTrans" makes the same choice but adds the warning when
    ''' MarketPrice is zero. An unrecognised strType returns "".
    ''' </summary>
    Private Function AntiDilutionReportTransWord(ByVal strType As String, ByVal dr() As DataRow, ByVal intRowIndex As Integer, ByVal intRICount As Integer, ByVal intRISplit As Int16) As String
        Dim strWordReport As String = ""

        Select Case strType
            Case "NonOptionTrans"
                If intRICount = 0 Then
                    strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                ElseIf intRISplit = 1 Then
                    strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                Else
                    ' Both period columns must be empty for the plain template. Otherwise the
                    ' range variant is used.
                    If dr(intRowIndex)("PeriodStart") = "" And dr(intRowIndex)("PeriodEnd") = "" Then
                        strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), dr(intRowIndex)("ActualTransDate"))
                    Else
                        strWordReport = AntiDilutionReportWord("preconversionRunTimeAddRow", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), _
                                                                 clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), _
                                                                 dr(intRowIndex)("ActualTransDate"), dr(intRowIndex)("PeriodStart"), dr(intRowIndex)("PeriodEnd"))
                    End If

                End If
            ' Option rows repeat the non-option branches, with the market-price check added inside
            ' each one.
            Case "OptionTrans"

                If intRICount = 0 Then
                    If dr(intRowIndex)("MarketPrice") = 0.0 Then
                        strWordReport = "(Warning no market price detected) " & _
                                        AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                    Else
                        strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                    End If

                ElseIf intRISplit = 1 Then
                    If dr(intRowIndex)("MarketPrice") = 0.0 Then
                        strWordReport = "(Warning no market price detected) " & _
                                        AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                    Else
                        strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), clsLibrary.formatDate(dr(intRowIndex)("TransDate")))
                    End If

                Else
                    If dr(intRowIndex)("PeriodStart") = "" And dr(intRowIndex)("PeriodEnd") = "" Then
                        If dr(intRowIndex)("MarketPrice") = 0.0 Then
                            strWordReport = "(Warning no market price detected) " & _
                                                AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), dr(intRowIndex)("ActualTransDate"))
                        Else
                            strWordReport = AntiDilutionReportWord("preconversion", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), dr(intRowIndex)("ActualTransDate"))
                        End If

                    Else
                        If dr(intRowIndex)("MarketPrice") = 0.0 Then
                            strWordReport = "(Warning no market price detected) " & _
                                                AntiDilutionReportWord("preconversionRunTimeAddRow", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), _
                                                                         clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), _
                                                                         dr(intRowIndex)("ActualTransDate"), dr(intRowIndex)("PeriodStart"), dr(intRowIndex)("PeriodEnd"))
                        Else
                            strWordReport = AntiDilutionReportWord("preconversionRunTimeAddRow", dr(intRowIndex)("Balance"), dr(intRowIndex)("ShareCategory"), _
                                                                         clsLibrary.formatDate(dr(intRowIndex)("ShareIssueDate")), _
                                                                         dr(intRowIndex)("ActualTransDate"), dr(intRowIndex)("PeriodStart"), dr(intRowIndex)("PeriodEnd"))
                        End If


                    End If
                End If

        End Select

        Return strWordReport
    End Function

    ''' <summary>
    ''' str is the period prefix "C" or "P", which picks the RYDays and RYDaysTotal columns. The
    ''' text reads Balance * (days / total) * ((RatioTo - (RatioTo * ExercisePrice / MarketPrice)) /
    ''' RatioFrom). For example, Balance 1000 over 365 of 365 days, RatioTo 1, ExercisePrice 2,
    ''' MarketPrice 4 and RatioFrom 1 describes 1000 * 1 * (1 - 0.5) / 1 = 500. The text is built
    ''' but never evaluated, and the ByRef arguments are only read.
    ''' </summary>
    Private Function AntiDilutionOptionWithNoRIFormulaText(ByRef dr() As DataRow, ByRef intRowIndex As Integer, ByRef str As String) As String
        Dim strFormulaReport As String

        strFormulaReport = formatInteger(dr(intRowIndex)("Balance")) & " * (" & _
                                    dr(intRowIndex)(str & "RYDays") & " / " & _
                                    dr(intRowIndex)(str & "RYDaysTotal") & ") * ((" & _
                                    formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " - (" & _
                                    formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " * " & _
                                    formatDecimal(dr(intRowIndex)("ExercisePrice"), 4) & " / " & _
                                    formatDecimal(dr(intRowIndex)("MarketPrice"), 6) & ")) / " & _
                                    dr(intRowIndex)("RatioFrom") & ")"
        Return strFormulaReport
    End Function

    ''' <summary>
    ''' Gives the same text as the no-RI version, built in two steps. The caller appends any cum/ex
    ''' factors after the final parenthesis, so they scale the whole expression.
    ''' </summary>
    Private Function AntiDilutionOptionWithRIFormulaText(ByRef dr() As DataRow, ByRef intRowIndex As Integer, ByRef str As String) As String
        Dim strFormulaReport As String

        strFormulaReport = formatInteger(dr(intRowIndex)("Balance")) & " * (" & _
                                dr(intRowIndex)(str & "RYDays") & " / " & _
                                dr(intRowIndex)(str & "RYDaysTotal") & ") * (("
        strFormulaReport = strFormulaReport & formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " - (" & _
                                formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " * " & _
                                formatDecimal(dr(intRowIndex)("ExercisePrice"), 4) & " / " & _
                                formatDecimal(dr(intRowIndex)("MarketPrice"), 6) & ")) / " & _
                                dr(intRowIndex)("RatioFrom") & ")"
        Return strFormulaReport
    End Function

    ''' <summary>
    ''' The text reads Balance * RatioTo / RatioFrom * days / total with no parentheses, meant left
    ''' to right. Balance 1000, RatioTo 1, RatioFrom 2 and 100 of 365 days describes 1000 * 1 / 2 *
    ''' 100 / 365, about 136.99.
    ''' </summary>
    Private Function AntiDilutionNonOptionWithNoRIFormulaText(ByRef dr() As DataRow, ByRef intRowIndex As Integer, ByRef str As String) As String
        Dim strFormulaReport As String

        strFormulaReport = formatInteger(dr(intRowIndex)("Balance")) & " * " & _
                            formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " / " & _
                            dr(intRowIndex)("RatioFrom") & " * " & _
                            dr(intRowIndex)(str & "RYDays") & " / " & _
                            dr(intRowIndex)(str & "RYDaysTotal")

        Return strFormulaReport
    End Function

    ''' <summary>
    ''' Gives the same text as the no-RI ratio version. Cum/ex factors, when any, are appended by
    ''' the caller.
    ''' </summary>
    Private Function AntiDilutionNonOptionWithRIFormulaText(ByRef dr() As DataRow, ByRef intRowIndex As Integer, ByRef str As String) As String
        Dim strFormulaReport As String

        strFormulaReport = formatInteger(dr(intRowIndex)("Balance")) & " * "
        strFormulaReport = strFormulaReport & formatDecimal(dr(intRowIndex)("RatioTo"), 6) & " / " & _
                            dr(intRowIndex)("RatioFrom") & " * " & _
                            dr(intRowIndex)(str & "RYDays") & " / " & _
                            dr(intRowIndex)(str & "RYDaysTotal")

        Return strFormulaReport
    End Function


    ''' <summary>
    ''' Writes, for each period, a title with the end date, then an Option group for codes 13, 15
    ''' and 20 and a Warrant group for codes 14, 16 and 21. A group with no rows gets a placeholder
    ''' with "0" in the second column, where BuildAverageMarketPriceTbl puts the price, so the
    ''' layout stays the same. Unlike AntiDilutedReport, every counter above 1 takes the second
    ''' branch, so an intYRRpt of 3 repeats the strCoEndDate block.
    ''' </summary>
    Public Function ADMarketPrice(ByVal intYRRpt As Int16, ByVal objDataTable As DataTable, _
                                  ByVal intRICount As Integer, ByVal intRISplitPeriod As Int16, ByVal strCrEndDate As String, Optional ByVal strCoEndDate As String = "") As DataTable
        Dim objBuildDataTable As New BuildDataTable
        Call objBuildDataTable.CreateDt_ReportData()
        'check for respective warrant/others exercised/converted in the particular year
        Dim strCmd As String = "TransType IN(13,14,15,16,20,21)"
        ' This first check looks for any of the six option-group codes in either period. If there
        ' are none, the fixed skeleton below is written without further selects.
        dr = objDataTable.Select(strCmd)
        If dr.Length > 0 Then
            For intRptYearCounter As Integer = 1 To intYRRpt
                If intRptYearCounter = 1 Then
                    ' Period 1 keeps the group's rows whose PRADResult is null.
                    strCmd = "(TransType = 13 OR TransType = 15 OR TransType = 20) AND PRADResult Is Null"
                    dr = objDataTable.Select(strCmd)
                    objBuildDataTable.AddDtReportRow("Average market price for the period ended on " & strCrEndDate, "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    If dr.Length > 0 Then
                        ' The helper's rows, one per selected row, are appended under the Option
                        ' heading.
                        objBuildDataTable.AddDtReportRow(BuildAverageMarketPriceTbl(dr, intRICount, intRISplitPeriod))
                    Else
                        objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    End If
                    'option
                    objBuildDataTable.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    ' The same null filter applies to the warrant codes, so both groups of a
                    ' period are judged by one column.
                    strCmd = "(TransType = 14 OR TransType = 16 OR TransType = 21) AND PRADResult Is Null"
                    dr = objDataTable.Select(strCmd)
                    If dr.Length > 0 Then
                        objBuildDataTable.AddDtReportRow(BuildAverageMarketPriceTbl(dr, intRICount, intRISplitPeriod))
                    Else
                        objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    End If
                    'warrant
                Else
                    ' Later periods keep rows whose CRADResult is null, and their title uses
                    ' strCoEndDate, which defaults to an empty string.
                    strCmd = "(TransType = 13 OR TransType = 15 OR TransType = 20) AND CRADResult Is Null"
                    dr = objDataTable.Select(strCmd)

                    objBuildDataTable.AddDtReportRow("Average market price for the period ended on " & strCoEndDate, "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    If dr.Length > 0 Then
                        objBuildDataTable.AddDtReportRow(BuildAverageMarketPriceTbl(dr, intRICount, intRISplitPeriod))
                    Else
                        objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    End If
                    'option 
                    objBuildDataTable.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    strCmd = "(TransType = 14 OR TransType = 16 OR TransType = 21) AND CRADResult Is Null"
                    dr = objDataTable.Select(strCmd)
                    If dr.Length > 0 Then
                        objBuildDataTable.AddDtReportRow(BuildAverageMarketPriceTbl(dr, intRICount, intRISplitPeriod))
                    Else
                        objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    End If
                    'warrant

                End If
            Next
        Else
            ' The skeleton mirrors the populated layout row for row: a title, Option, "0",
            ' Warrant, "0" for each period.
            For intRptYearCounter As Integer = 1 To intYRRpt
                If intRptYearCounter = 1 Then
                    objBuildDataTable.AddDtReportRow("Average market price for the period ended on " & strCrEndDate, "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    'option
                    objBuildDataTable.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    'warrant
                Else
                    objBuildDataTable.AddDtReportRow("Average market price for the period ended on " & strCoEndDate, "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    'option
                    objBuildDataTable.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    objBuildDataTable.AddDtReportRow("", "0", "", "", "", "", "")
                    'warrant
                End If

            Next

        End If
        ADMarketPrice = objBuildDataTable.theDataTable
        objBuildDataTable.DisposeDataTable()
    End Function
    ''' <summary>
    ''' Builds one row per input row, made of wording and MarketPrice. Codes 13, 14, 20 and 21 get
    ''' the conversion wording with a transaction date, and 15, 16 get the balance wording without
    ''' one. A row with any other code reuses the previous row's wording, or "" for the first row,
    ''' because strWord is not reset inside the loop. The filters in ADMarketPrice pass only these
    ''' six codes.
    ''' </summary>
    Private Function BuildAverageMarketPriceTbl(ByVal dr() As DataRow, ByVal intRICount As Integer, ByVal intRISplitPeriod As Int16) As DataTable
        Dim objBuildDataTable As New BuildDataTable
        Dim strWord As String = ""
        Call objBuildDataTable.CreateDt_ReportData()
        For i As Integer = 0 To dr.Length - 1
            ' Or evaluates every comparison, so TransType is read up to four times for each row.
            If dr(i)("TransType") = 13 Or dr(i)("TransType") = 14 Or dr(i)("TransType") = 20 Or dr(i)("TransType") = 21 Then
                'withdraw,withdraw, AssumedConvert, AssumedConvert

                If intRICount = 0 Then
                    ' A zero MarketPrice adds a warning prefix, and the price column below still
                    ' shows the zero.
                    If dr(i)("MarketPrice") = 0 Then
                        strWord = "(Warning no market price detected) " & _
                        marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), clsLibrary.formatDate(dr(i)("TransDate")))
                    Else
                        ' Without RI, the TransDate column is formatted with
                        ' clsLibrary.formatDate.
                        strWord = marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), clsLibrary.formatDate(dr(i)("TransDate")))
                    End If

                ElseIf intRISplitPeriod = 1 Then
                    If dr(i)("MarketPrice") = 0 Then
                        strWord = "(Warning no market price detected) " & _
                                    marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), clsLibrary.formatDate(dr(i)("TransDate")))
                    Else
                        strWord = marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), clsLibrary.formatDate(dr(i)("TransDate")))
                    End If

                Else
                    ' With RI present and not split, the period columns decide. Both empty gives
                    ' plain wording with the stored ActualTransDate.
                    If dr(i)("PeriodStart") = "" And dr(i)("PeriodEnd") = "" Then
                        If dr(i)("MarketPrice") = 0 Then
                            strWord = "(Warning no market price detected) " & _
                                marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), dr(i)("ActualTransDate"))
                        Else
                            strWord = marketPriceText("conversion", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), dr(i)("ActualTransDate"))
                        End If

                    Else
                        ' A period range sets blnSplit, which appends "[from PeriodStart to
                        ' PeriodEnd]" to the conversion wording.
                        If dr(i)("MarketPrice") = 0 Then
                            strWord = "(Warning no market price detected) " & _
                                marketPriceText("conversion", True, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), dr(i)("ActualTransDate"), dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                        Else
                            strWord = marketPriceText("conversion", True, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), dr(i)("ActualTransDate"), dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                        End If

                    End If
                End If
            ElseIf dr(i)("TransType") = 15 Or dr(i)("TransType") = 16 Then

                ' Balance-type rows never show a transaction date. Only the RI and split checks
                ' choose between the plain and range wording.
                If intRICount = 0 Then
                    If dr(i)("MarketPrice") = 0.0 Then
                        strWord = "(Warning no market price detected) " & _
                        marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                    Else
                        strWord = marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                    End If

                Else
                    If intRISplitPeriod = 1 Then
                        If dr(i)("MarketPrice") = 0.0 Then
                            strWord = "(Warning no market price detected) " & _
                                marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        Else
                            strWord = marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                        End If

                    Else
                        If dr(i)("PeriodStart") = "" And dr(i)("PeriodEnd") = "" Then
                            If dr(i)("MarketPrice") = 0.0 Then
                                strWord = "(Warning no market price detected) " & _
                                    marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                            Else
                                strWord = marketPriceText("balance", False, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")))
                            End If

                        Else
                            If dr(i)("MarketPrice") = 0.0 Then
                                ' The empty positional argument leaves strTransDate at its default
                                ' "", which the balance template does not print.
                                strWord = "(Warning no market price detected) " & _
                                marketPriceText("balance", True, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), , dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                            Else
                                strWord = marketPriceText("balance", True, dr(i)("Balance"), dr(i)("ShareCategory"), clsLibrary.formatDate(dr(i)("ShareIssueDate")), , dr(i)("PeriodStart"), dr(i)("PeriodEnd"))
                            End If

                        End If
                    End If
                End If
            End If
            ' CDbl then ToString("N15") prints 15 decimal places with the current culture's group
            ' separators. Under en-US, 4.5 gives "4.500000000000000" and 1234.5 gives
            ' "1,234.500000000000000". MarketPrice must hold a value that CDbl accepts.
            objBuildDataTable.AddDtReportRow(strWord, CDbl(dr(i)("MarketPrice")).ToString("N15"), "", "", "", "", "")
        Next
        BuildAverageMarketPriceTbl = objBuildDataTable.theDataTable
        objBuildDataTable.DisposeDataTable()
    End Function

    ''' <summary>
    ''' The parameters are ByRef but only read. The callers pass column values, which are converted
    ''' into temporaries, with Balance becoming a Decimal. An unrecognised strType returns "".
    ''' </summary>
    Private Function marketPriceText(ByRef strType As String, ByRef blnSplit As Boolean, ByRef decBalance As Decimal, _
                                    ByRef strSub As String, ByRef strDate As String, _
                                    Optional ByRef strTransDate As String = "", _
                                    Optional ByRef strStart As String = "", _
                                    Optional ByRef strEnd As String = "") As String
        Dim strWordReport As String = ""

        Select Case strType
            Case "balance"
                strWordReport = "Average market price for assumed conversion of " & _
                                formatInteger(decBalance) & " " & _
                                strSub & " shares issued on " & strDate

                ' blnSplit alone decides the range suffix. When it is False, the start and end
                ' values are ignored even if they were supplied.
                If blnSplit Then
                    strWordReport = strWordReport & " [from " & strStart & " to " & strEnd & "]"
                End If

            Case "conversion"
                ' The conversion template differs from the balance one only by the pre-conversion
                ' clause naming strTransDate.
                strWordReport = "Average market price for assumed conversion of " & _
                                formatInteger(decBalance) & " " & _
                                strSub & " shares issued on " & strDate & _
                                " for pre conversion period (Actual conversion on " & strTransDate & ")"

                If blnSplit Then
                    strWordReport = strWordReport & " [from " & strStart & " to " & strEnd & "]"
                End If
        End Select
        Return strWordReport
    End Function

End Module
