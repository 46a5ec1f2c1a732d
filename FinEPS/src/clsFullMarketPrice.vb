''' <summary>
''' Builds the report sections for a full-market-price share count: for each kind of share movement
''' it lists the rows in force at a year end, scales each share count by a ratio read from the
''' report's day counters (c over DaysInYear), and adds the results into per-year totals. main must
''' run first because it loads the ordinary-share, revision and ex-rights tables that every later
''' filter reads. It then runs each section once for the current year and again for the
''' corresponding year when the report covers two years. processCalWithoutRevised serves plain
''' issues, buy-backs, business combinations, contingent issues and conversions, and
''' processCalWithRevised serves bonus, split and reverse-split revisions. CalculateRightIssue
''' prices rights issues itself from cum- and ex-rights prices and the factors of later revisions.
''' Each finished section is exposed through a read-only table property and its totals through
''' public Int64 fields.
''' </summary>
Public Class clsFullMarketPrice

    Private sqlStr As String
    ''' <summary>
    ''' The constructor replaces this with the caller's instance, which supplies every year date,
    ''' the year count and the ObjDaysCRY and ObjDaysPRY objects that the ratios are read from.
    ''' </summary>
    Dim lRptParam As New clsPrepareReport
    ''' <summary>
    ''' Used only by main for its header row; every calculation method declares a local
    ''' BuildDataTable of the same name that hides this field.
    ''' </summary>
    Private objDataTable As New BuildDataTable
    ''' <summary>
    ''' Each of these tables holds one finished report section and is handed out by the matching
    ''' read-only property; a section whose method throws before its assignment keeps its earlier
    ''' reference, which is Nothing on a fresh instance.
    ''' </summary>
    Private dtFMP As System.Data.DataTable
    Private dtP2OrdResult As DataTable
    Private dtLS2OrdResult As DataTable
    Private dtOP2OrdResult As DataTable
    Private dtWR2OrdResult As DataTable
    Private dtShareBuyBackResult As DataTable
    Private dtShareSplitResult As DataTable
    Private dtRShareSplitResult As DataTable
    Private dtBonusResult As DataTable
    Private dtRightsResult As DataTable
    Private dtBizAcq As DataTable
    Private dtContIsu As DataTable

    ''' <summary>
    ''' Filled by LoadOrdShare; LoadFMPResult and the findLastBSR functions filter it, so it must be
    ''' loaded before any of them runs.
    ''' </summary>
    Private dtOrdShare As DataTable
    ''' <summary>
    ''' Filled by LoadBRS and read only through FilterBRS.
    ''' </summary>
    Private dtBSR As DataTable
    ''' <summary>
    ''' Rights rows with a computed ExRightPrice column, filled by LoadExRightPrice and read by both
    ''' FilterExRightPrice overloads and FilterCumRightPrice.
    ''' </summary>
    Private dtExRightPrice As DataTable
    ''' <summary>
    ''' Set by CalculateRightIssue to the ex-rights rows issued on or before the current report
    ''' date, the same rows listed at the top of the rights section.
    ''' </summary>
    Public drCumRightExRight() As DataRow

    ''' <summary>
    ''' CYR fields take the amounts from loop pass 1 (current-year dates) and PYR fields those from
    ''' pass 2 (corresponding-year dates). Each amount is Decimal, and storing the sum back into an
    ''' Int64 field rounds it to a whole number, ties going to the even number. Apart from the two
    ''' right totals, which CalculateRightIssue resets, these fields are only added to, so they
    ''' describe one report when main runs once per instance.
    ''' </summary>
    Public CYROrdShareTotal As Int64
    Public PYROrdShareTotal As Int64
    Public CYRPS2OrdBasTotal As Int64
    Public PYRPS2OrdBasTotal As Int64
    Public CYRLS2OrdBasTotal As Int64
    Public PYRLS2OrdBasTotal As Int64
    Public CYROP2OrdBasTotal As Int64
    Public PYROP2OrdBasTotal As Int64
    Public CYRWR2OrdBasTotal As Int64
    Public PYRWR2OrdBasTotal As Int64
    Public CYRShareBuyBackBasTotal As Int64
    Public PYRShareBuyBackBasTotal As Int64
    Public CYRContIsuTotal As Int64
    Public PYRContIsuTotal As Int64
    Public CYRShareSplitTotal As Int64
    Public PYRShareSplitTotal As Int64
    Public CYRRShareSplitTotal As Int64
    Public PYRRShareSplitTotal As Int64
    Public CYRBonusTotal As Int64
    Public PYRBonusTotal As Int64
    Public CYRRightTotal As Int64
    Public PYRRightTotal As Int64
    Public CYRBizAcqTotal As Int64
    Public PYRBizAcqTotal As Int64

    ''' <summary>
    ''' The properties return the stored table references themselves, so changes a caller makes show
    ''' up in this instance's tables; each returns Nothing until its section has run.
    ''' </summary>
    Public ReadOnly Property FMPDataTable() As DataTable
        Get
            Return dtFMP
        End Get
    End Property

    Public ReadOnly Property P2OrdDataTable() As DataTable
        Get
            Return dtP2OrdResult
        End Get
    End Property

    Public ReadOnly Property LS2OrdDataTable() As DataTable
        Get
            Return dtLS2OrdResult
        End Get
    End Property

    Public ReadOnly Property OP2OrdDataTable() As DataTable
        Get
            Return dtOP2OrdResult
        End Get
    End Property

    Public ReadOnly Property WR2OrdDataTable() As DataTable
        Get
            Return dtWR2OrdResult
        End Get
    End Property

    Public ReadOnly Property ShareBuyBackDataTable() As DataTable
        Get
            Return dtShareBuyBackResult
        End Get
    End Property

    Public ReadOnly Property ShareSplitDataTable() As DataTable
        Get
            Return dtShareSplitResult
        End Get
    End Property

    Public ReadOnly Property RShareSplitDataTable() As DataTable
        Get
            Return dtRShareSplitResult
        End Get
    End Property

    Public ReadOnly Property BonusDataTable() As DataTable
        Get
            Return dtBonusResult
        End Get
    End Property

    Public ReadOnly Property RightsDataTable() As DataTable
        Get
            Return dtRightsResult
        End Get
    End Property

    Public ReadOnly Property BizAcqDataTable() As DataTable
        Get
            Return dtBizAcq
        End Get
    End Property

    ''' <summary>
    ''' Declared without an As clause, so its type is Object rather than DataTable like the other
    ''' properties.
    ''' </summary>
    Public ReadOnly Property ContingentlyIssuanceDataTable()
        Get
            Return dtContIsu
        End Get
    End Property

    Public Sub New(ByRef objPrepareReport As clsPrepareReport)
        ' The reference is kept, so the getDays calls in this class work on the caller's own
        ' ObjDaysCRY and ObjDaysPRY objects.
        lRptParam = objPrepareReport
    End Sub

    Public Sub main()
        objDataTable.CreateDt_ReportData()
        ' With two or more years the current-year description goes in the second and fourth
        ' arguments, with one year only in the second, and with zero years no header row is added.
        If lRptParam.YearsInReport > 1 Then
            objDataTable.AddDtReportRow("", lRptParam.CurrentYearDesc, "", lRptParam.CurrentYearDesc, "", "", "")
        ElseIf lRptParam.YearsInReport = 1 Then
            objDataTable.AddDtReportRow("", lRptParam.CurrentYearDesc, "", "", "", "", "")
        End If

        ' Order matters: LoadOrdShare must precede every section that calls LoadFMPResult, and
        ' LoadBRS must precede the bonus, split, reverse-split and rights sections that call
        ' FilterBRS. Sections wrapped in Try show a message box on failure and main carries on
        ' with the next one; CalculateRightIssue has no handler, so an exception there leaves main
        ' and the sections after it do not run.
        LoadOrdShare()
        CalCulateFMP()
        CalCulateShareBuyBack()
        LoadBRS()
        CalculateBonus()
        ' CalculateRightIssue reloads this table itself, so the rights section does not depend on
        ' this call.
        LoadExRightPrice()
        CalculateRightIssue()
        CalculateShareSplit()
        CalculateReverseShareSplit()
        CalCulateBizCombination()
        CalculateContingentlyIssuance()
        CalCulateP2Ord()
        CalCulateLS2Ord()
        CalCulateWR2Ord()
        CalCulateOP2Ord()
    End Sub

    ''' <summary>
    ''' Builds the ordinary-share section (type 1) by calling processCalWithoutRevised once per
    ''' report year; pass 1 adds to CYROrdShareTotal and pass 2 to PYROrdShareTotal, both writing
    ''' into the same local table.
    ''' </summary>
    Private Sub CalCulateFMP()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            ' A YearsInReport of 0 skips the loop and leaves dtFMP unassigned.
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "FullMarketPrice")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "FullMarketPrice")
                End Select
                ' Assigned inside the loop, so after the last pass dtFMP refers to whatever
                ' theDataTable held at that point.
                dtFMP = objDataTable.theDataTable
                objDataTable.DisposeDataTable()
            Next

        Catch ex As Exception
            ' The failure is only shown to the user; main then continues with the next section.
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists type-3 rows up to each year end; rows with a positive NoOfShares are described as
    ''' treasury-share resales and the rest as buy-backs, and their amounts go into the ShareBuyBack
    ''' totals.
    ''' </summary>
    Private Sub CalCulateShareBuyBack()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "ShareBuyBack")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "ShareBuyBack")
                End Select
            Next
            ' Taken once after both passes, so the table holds the current-year block followed by
            ' the corresponding-year block.
            dtShareBuyBackResult = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs the type-2 revision rows through processCalWithRevised. includeRev starts False and is
    ''' passed by reference; if the first pass finds any rows it comes back True, and the second
    ''' pass then bounds revision dates by the current-year report date instead of the
    ''' corresponding-year one.
    ''' </summary>
    Private Sub CalculateBonus()
        Dim objDataTable As New BuildDataTable
        Dim includeRev As Boolean = False
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        ' Nothing is passed for RptDateInLastRevYr; processCalWithRevised reads
                        ' that argument only when includeRev is True, which it is not on the first
                        ' pass.
                        processCalWithRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, lRptParam.CurrentYearReportDate, Nothing, objDataTable, intLoop, includeRev, "Bonus")
                    Case 2
                        ' Passing CurrentYearReportDate as RptDateInLastRevYr gives the second
                        ' pass the later cutoff whenever the first pass set includeRev.
                        processCalWithRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, lRptParam.CorrespondYearReportDate, lRptParam.CurrentYearReportDate, objDataTable, intLoop, includeRev, "Bonus")
                End Select
            Next
            dtBonusResult = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the rights section in three blocks: the ex-rights price workings, then for each
    ''' report year the type-8 revision rows, each with a notional amount priced from cum- and
    ''' ex-rights prices and a second amount that is BRSAmt scaled by a ratio. The two column sums
    ''' are written as a Total row and added together into CYRRightTotal or PYRRightTotal. There is
    ''' no Try here, so any exception, such as a Decimal division by zero, leaves through main.
    ''' </summary>
    Private Sub CalculateRightIssue()
        Dim theDataRows() As DataRow

        Dim includeRev As Boolean
        Dim objDataTable As New BuildDataTable


        Dim decCumRightAmt As Decimal
        Dim decExRightAmt As Decimal
        Dim decBRSAmt As Decimal                    'Notional bonus shares amount
        Dim decBRSTAmt As Decimal

        Dim intTotalExDays As Decimal
        Dim intTotalDays As Decimal

        Dim decDaysRatio As Decimal                 'Days ratio in a year

        Dim strCalString As String
        Dim strRoughFormulaString As String
        Dim strRoughSTCalString As String
        Dim dTransDate As Date
        Dim strLoan As String
        Dim strDescription As String
        Dim strCurDesc As String

        Dim dTotalAmt As Decimal
        Dim dTotalAmtBeBRS As Decimal
        Dim dt As DataTable
        Dim i As Integer
        Dim intRow As Integer
        Dim intRVRow As Integer

        Dim dRVTotalAmt As Decimal
        Dim dRVTotalAmtBeBRS As Decimal

        dTotalAmt = 0.0
        dRVTotalAmt = 0.0
        dTotalAmtBeBRS = 0.0
        dRVTotalAmtBeBRS = 0.0

        strCalString = ""
        strRoughFormulaString = ""
        strRoughSTCalString = ""
        strCurDesc = ""
        includeRev = False

        ' Starts at the minimum Date value so a first row with any later issue date gets a
        ' subtitle; afterwards it holds the issue date of the last subtitle written.
        dTransDate = #1/1/0001#

        ' Reloaded here, so the lookups below do not depend on an earlier call.
        LoadExRightPrice()

        '=== Sum up total No of Rights Issued ===
        objDataTable.CreateDt_ReportData()

        ' Get criterias for sum-up Rights Issued
        theDataRows = FilterExRightPrice(lRptParam.CurrentYearReportDate)
        ' Published through the public field before the listing is written.
        drCumRightExRight = theDataRows

        ' With no rights on or before the report date the whole workings block, title included, is
        ' left out.
        If theDataRows.Length > 0 Then
            objDataTable.AddDtReportRow("Ex-rights price calculation", "", "", "", "", "", "Title")
            For Each rExRightPrice As DataRow In theDataRows
                decExRightAmt = 0
                strCurDesc = "Right issued on " & formatDate(rExRightPrice.Item("IssueDate"))
                decExRightAmt = rExRightPrice("ExRightPrice")

                ' Text form of the query's formula ((OrdShareTo * CumRightPrice) + (OrdShareFrom *
                ' IssuePrice)) / (OrdShareFrom + OrdShareTo). With OrdShareFrom 1, OrdShareTo 4,
                ' cum price 2.00 and issue price 1.00 the query gives (4 * 2 + 1 * 1) / 5 = 1.80.
                strRoughSTCalString = "(" & formatInteger(rExRightPrice.Item("OrdShareTo")) & " * " & formatDecimal(rExRightPrice("CumRightPrice"), 4) & _
                ") + (" & formatInteger(rExRightPrice.Item("OrdShareFrom")) & " * " & _
                formatDecimal(rExRightPrice("IssuePrice"), 4) & ") / (" & _
                formatInteger(rExRightPrice.Item("OrdShareFrom")) & " + " & _
                formatInteger(rExRightPrice.Item("OrdShareTo")) & ")"

                ' The figure shown comes from the query's ExRightPrice column, not from evaluating
                ' this text, and is shown to six decimal places while the inputs use four.
                objDataTable.AddDtReportRow(strCurDesc, strRoughSTCalString, formatDecimal(decExRightAmt, 6), "", "", "", "Cals")
            Next
        End If

        ' Pass 1 uses current-year dates and ObjDaysCRY, pass 2 corresponding-year dates and
        ' ObjDaysPRY; only pass 1 runs when the report has one year.
        For i = 1 To lRptParam.YearsInReport
            Select Case i
                Case 1
                    objDataTable.AddDtReportRow("", "", "", "", "", "", "")
                    objDataTable.AddDtReportRow("Right issued as at " & formatDate(lRptParam.CurrentYearEndDate), "", "", "", "", "", "Title")
                    ' The headings sit over the second and fourth arguments, which the Cals rows
                    ' below fill with the notional formula and the right-issue formula, each
                    ' followed by its amount.
                    objDataTable.AddDtReportRow("", "Notional Bonus Shares", "", "Right Issue", "", "", "Subtitle2")

                    ' Type-8 revisions issued on or before the current report date whose revised
                    ' shares date from the current year end or earlier, sorted by revision issue
                    ' date so the rows for one right sit together.
                    theDataRows = FilterBRS(lRptParam.CurrentYearReportDate, "RightIssue", lRptParam.CurrentYearEndDate)
                    If theDataRows.Length > 0 Then
                        ' Set as soon as the current year has any rights rows. Pass 2 then uses
                        ' the current report date as its cutoff and computes both amounts; without
                        ' it, pass 2 lists its rows with zero amounts.
                        includeRev = True
                        For Each rBRS As DataRow In theDataRows
                            decExRightAmt = 0
                            decBRSAmt = 0
                            decBRSTAmt = 0
                            decDaysRatio = 0
                            intTotalDays = 0
                            intTotalExDays = 0
                            strCalString = ""
                            strRoughFormulaString = ""

                            ' The argument is an Object, so the FilterExRightPrice overload is
                            ' chosen at run time from its type.
                            ' An ID with no ex-rights row gives 0 for both.
                            decExRightAmt = FilterExRightPrice(rBRS.Item("BRSOrdShareID"))
                            decCumRightAmt = FilterCumRightPrice(rBRS.Item("BRSOrdShareID"))
                            ' Issued within current year then we have to do the calculation
                            If rBRS.Item("BRSISUDate") >= lRptParam.CurrentYearStartDate And rBRS.Item("BRSISUDate") <= lRptParam.CurrentYearReportDate Then
                                ' The four-argument getDays form is given the revised shares' date
                                ' and the right's issue date; the ratio below is c divided by
                                ' DaysInYear as the call leaves them.
                                lRptParam.ObjDaysCRY.getDays(rBRS.Item("OrdIsuDate"), False, "Notional", rBRS.Item("BRSISUDate"))

                                intTotalDays = lRptParam.ObjDaysCRY.c
                                intTotalExDays = lRptParam.ObjDaysCRY.DaysInYear

                                ' Both operands are Decimal, so a DaysInYear of 0 throws
                                ' DivideByZeroException.
                                decDaysRatio = intTotalDays / intTotalExDays

                                'Calculate notional bonus shares for item 1 discovered above
                                decBRSAmt = formatInteger(rBRS.Item("AmtB4BRS")) * ((decCumRightAmt - decExRightAmt) / decExRightAmt) * decDaysRatio

                                ' Mirrors the amount just computed, AmtB4BRS * ((cum - ex) / ex) *
                                ' ratio. For 10,000 shares, cum price 2.00, ex price 1.60 and a
                                ' ratio of 182/365, the bracket is 0.40 / 1.60 = 0.25, giving
                                ' 2,500 * 182/365, about 1,246.6. An ex price of 0 makes that
                                ' division throw.
                                strCalString = "(" & formatInteger(rBRS.Item("AmtB4BRS")) & "*((" & formatDecimal(decCumRightAmt, 4) & " - " & formatDecimal(decExRightAmt, 4) & _
                                ") / " & formatDecimal(decExRightAmt, 4) & ")) * " & intTotalDays & "/" & intTotalExDays

                                dt = Nothing
                                ' Revisions of types 2, 4, 5 and 8 issued strictly after this
                                ' right, in ID order, each scale the notional amount and append
                                ' their factor to the formula text.
                                dt = getPostRightRevisedRatio(rBRS.Item("BRSISUDate"), lRptParam.CurrentYearReportDate)
                                If dt.Rows.Count > 0 Then
                                    For intRow = 0 To dt.Rows.Count - 1
                                        Select Case dt.Rows(intRow).Item("ShareType")
                                            ' A bonus multiplies by (RatioFrom + RatioTo) /
                                            ' RatioTo, so a ratio of 1 from and 2 to turns 1,000
                                            ' into 1,500.
                                            Case CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID  'Bonus shares
                                                decBRSAmt = decBRSAmt * ((dt.Rows(intRow).Item("RatioFrom") + dt.Rows(intRow).Item("RatioTo")) / dt.Rows(intRow).Item("RatioTo"))
                                                strCalString = strCalString & " * ((" & dt.Rows(intRow).Item("RatioFrom") & " + " & dt.Rows(intRow).Item("RatioTo") & " ) / (" & dt.Rows(intRow).Item("RatioTo") & "))"
                                            ' A split multiplies by RatioTo / RatioFrom, so 1 from
                                            ' and 2 to doubles the amount; the reverse split below
                                            ' uses the inverse, RatioFrom / RatioTo.
                                            Case 4  'Share split
                                                decBRSAmt = decBRSAmt * (dt.Rows(intRow).Item("RatioTo") / dt.Rows(intRow).Item("RatioFrom"))
                                                strCalString = strCalString & " * (" & dt.Rows(intRow).Item("RatioTo") & " / " & dt.Rows(intRow).Item("RatioFrom") & ")"
                                            Case 5  'Reverse share split
                                                decBRSAmt = decBRSAmt * (dt.Rows(intRow).Item("RatioFrom") / dt.Rows(intRow).Item("RatioTo"))
                                                strCalString = strCalString & " * (" & dt.Rows(intRow).Item("RatioFrom") & " / " & dt.Rows(intRow).Item("RatioTo") & ")"
                                            ' A later right multiplies by its own cum price over
                                            ' its ex price, for example 2.00 / 1.80; an ex price
                                            ' of 0 for that right stops the run with an exception.
                                            Case 8  'Right issued
                                                decBRSAmt = decBRSAmt * (dt.Rows(intRow).Item("CumRightPrice") / dt.Rows(intRow).Item("ExRightPrice"))
                                                strCalString = strCalString & " * (" & formatDecimal(dt.Rows(intRow).Item("CumRightPrice"), 4) & " / " & formatDecimal(dt.Rows(intRow).Item("ExRightPrice"), 6) & ")"
                                        End Select
                                    Next
                                End If

                            End If

                            ' Rows outside the current-year window still reach this line with
                            ' decBRSAmt at 0.
                            dTotalAmt = dTotalAmt + decBRSAmt

                            ' Issued within current year then we must ensure BRS Issued must be within the current financial year
                            If rBRS.Item("BRSISUDate") <= lRptParam.CurrentYearEndDate Then
                                ' The right's own issue date goes to getDays with flag True and
                                ' kind "Right"; BRSAmt is then scaled by c over DaysInYear, so
                                ' 3,000 shares at 91/365 give about 747.9.
                                lRptParam.ObjDaysCRY.getDays(rBRS.Item("BRSISUDate"), True, "Right", #12/30/1899#)

                                ' Calculate days between 2 days
                                intTotalDays = 0
                                intTotalExDays = 0
                                intTotalDays = lRptParam.ObjDaysCRY.c
                                intTotalExDays = lRptParam.ObjDaysCRY.DaysInYear

                                decDaysRatio = intTotalDays / intTotalExDays

                                decBRSTAmt = formatInteger(rBRS.Item("BRSAmt")) * decDaysRatio

                                strRoughFormulaString = formatInteger(rBRS.Item("BRSAmt")) & " * " & intTotalDays & "/" & intTotalExDays

                            End If

                            ' Rows arrive sorted by BRSISUDate, so comparing with the previous
                            ' date writes one Subtitle1 row per distinct right.
                            If dTransDate <> rBRS.Item("BRSISUDate") Then
                                dTransDate = rBRS.Item("BRSISUDate")
                                strLoan = ""
                                strLoan = "Right issued on " & formatDate(rBRS.Item("BRSISUDate"))
                                objDataTable.AddDtReportRow(strLoan, "", "", "", "", "", "Subtitle1")
                            End If

                            ' Write total Rights Issued into Data Table
                            strDescription = "Right issued to " & formatInteger(rBRS.Item("AmtB4BRS")) & " " & rBRS.Item("OrdIsuTypeDesc") & " issued on " & formatDate(rBRS.Item("OrdIsuDate"))
                            ' Each Cals row carries both formulas and both amounts; a formula left
                            ' empty means that amount was not computed for the row.
                            objDataTable.AddDtReportRow(strDescription, strCalString, formatInteger(decBRSAmt), strRoughFormulaString, formatInteger(decBRSTAmt), "", "Cals")

                            dTotalAmtBeBRS = dTotalAmtBeBRS + decBRSTAmt
                        Next


                    End If

                    ' Reset before the add, so unlike the other totals this one holds only this
                    ' run's sum of both columns.
                    CYRRightTotal = 0
                    ' The two Decimal sums are added first and rounded once on storing, so 1,246.6
                    ' + 747.9 = 1,994.5 becomes 1,994.
                    CYRRightTotal = CYRRightTotal + (dTotalAmt + dTotalAmtBeBRS)

                    objDataTable.AddDtReportRow("Total", "", formatInteger(dTotalAmt), "", formatInteger(dTotalAmtBeBRS), "", "Total")
                Case 2
                    ' Reset so the first corresponding-year right gets its own subtitle even if it
                    ' shares a date with the last current-year row.
                    dTransDate = #1/1/0001#
                    objDataTable.AddDtReportRow("Right issued as at " & formatDate(lRptParam.CorrespondYearEndDate), "", "", "", "", "", "Title")
                    objDataTable.AddDtReportRow("", "Notional Bonus Shares", "", "Right Issue", "", "", "Subtitle2")
                    ' With includeRev set, the revision cutoff is the current report date, so
                    ' rights issued after the corresponding year end but by the current report
                    ' date are included; the OrdIsuDate bound stays the corresponding year end.
                    If includeRev Then
                        theDataRows = FilterBRS(lRptParam.CurrentYearReportDate, "RightIssue", lRptParam.CorrespondYearEndDate)
                    Else
                        theDataRows = FilterBRS(lRptParam.CorrespondYearReportDate, "RightIssue", lRptParam.CorrespondYearEndDate)
                    End If

                    If theDataRows.Length > 0 Then
                        For Each rBRS As DataRow In theDataRows
                            decExRightAmt = 0
                            decBRSAmt = 0
                            decBRSTAmt = 0
                            decDaysRatio = 0
                            intTotalDays = 0
                            intTotalExDays = 0
                            strCalString = ""
                            strRoughFormulaString = ""

                            ' Looked up for every row, though the prices are used only when
                            ' includeRev is True.
                            decExRightAmt = FilterExRightPrice(rBRS.Item("BRSOrdShareID"))
                            decCumRightAmt = FilterCumRightPrice(rBRS.Item("BRSOrdShareID"))

                            If includeRev Then

                                ' The window runs from the corresponding year start to the current
                                ' report date, and ObjDaysPRY supplies the ratio.
                                If rBRS.Item("BRSISUDate") >= lRptParam.CorrespondYearStartDate And rBRS.Item("BRSISUDate") <= lRptParam.CurrentYearReportDate Then
                                    lRptParam.ObjDaysPRY.getDays(rBRS.Item("OrdIsuDate"), False, "Notional", rBRS.Item("BRSISUDate"))

                                    intTotalDays = lRptParam.ObjDaysPRY.c
                                    intTotalExDays = lRptParam.ObjDaysPRY.DaysInYear

                                    decDaysRatio = intTotalDays / intTotalExDays

                                    'Calculate notional bonus shares for item 1 discovered above
                                    decBRSAmt = formatInteger(rBRS.Item("AmtB4BRS")) * ((decCumRightAmt - decExRightAmt) / decExRightAmt) * decDaysRatio

                                    strCalString = "(" & formatInteger(rBRS.Item("AmtB4BRS")) & "*((" & formatDecimal(decCumRightAmt, 4) & " - " & formatDecimal(decExRightAmt, 4) & _
                                    ") / " & formatDecimal(decExRightAmt, 4) & ")) * " & intTotalDays & "/" & intTotalExDays

                                    dt = Nothing
                                    ' Same later-revision factors as in pass 1, drawn from
                                    ' revisions loaded up to the current report date.
                                    dt = getPostRightRevisedRatio(rBRS.Item("BRSISUDate"), lRptParam.CurrentYearReportDate)
                                    If dt.Rows.Count > 0 Then
                                        For intRVRow = 0 To dt.Rows.Count - 1
                                            Select Case dt.Rows(intRVRow).Item("ShareType")
                                                Case CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID  'Bonus shares
                                                    decBRSAmt = decBRSAmt * ((dt.Rows(intRVRow).Item("RatioFrom") + dt.Rows(intRVRow).Item("RatioTo")) / dt.Rows(intRVRow).Item("RatioTo"))
                                                    strCalString = strCalString & " * ((" & dt.Rows(intRVRow).Item("RatioFrom") & " + " & dt.Rows(intRVRow).Item("RatioTo") & " ) / (" & dt.Rows(intRVRow).Item("RatioTo") & "))"
                                                Case 4  'Share split
                                                    decBRSAmt = decBRSAmt * (dt.Rows(intRVRow).Item("RatioTo") / dt.Rows(intRVRow).Item("RatioFrom"))
                                                    strCalString = strCalString & " * (" & dt.Rows(intRVRow).Item("RatioTo") & " / " & dt.Rows(intRVRow).Item("RatioFrom") & ")"
                                                Case 5  'Reverse share split
                                                    decBRSAmt = decBRSAmt * (dt.Rows(intRVRow).Item("RatioFrom") / dt.Rows(intRVRow).Item("RatioTo"))
                                                    strCalString = strCalString & " * (" & dt.Rows(intRVRow).Item("RatioFrom") & " / " & dt.Rows(intRVRow).Item("RatioTo") & ")"
                                                Case 8  'Right issued
                                                    decBRSAmt = decBRSAmt * (dt.Rows(intRVRow).Item("CumRightPrice") / dt.Rows(intRVRow).Item("ExRightPrice"))
                                                    strCalString = strCalString & " * (" & formatDecimal(dt.Rows(intRVRow).Item("CumRightPrice"), 4) & " / " & formatDecimal(dt.Rows(intRVRow).Item("ExRightPrice"), 6) & ")"
                                            End Select
                                        Next
                                    End If

                                End If

                            End If

                            dRVTotalAmt = dRVTotalAmt + decBRSAmt

                            If includeRev Then
                                ' Strictly before the corresponding year end here, whereas pass 1
                                ' also accepts a right issued on the year end itself.
                                If rBRS.Item("BRSISUDate") < lRptParam.CorrespondYearEndDate Then
                                    lRptParam.ObjDaysPRY.getDays(rBRS.Item("BRSISUDate"), True, "Right", #12/30/1899#)

                                    ' Calculate days between 2 days
                                    intTotalDays = 0
                                    intTotalExDays = 0
                                    intTotalDays = lRptParam.ObjDaysPRY.c
                                    intTotalExDays = lRptParam.ObjDaysPRY.DaysInYear

                                    decDaysRatio = intTotalDays / intTotalExDays

                                    decBRSTAmt = formatInteger(rBRS.Item("BRSAmt")) * decDaysRatio

                                    strRoughFormulaString = formatInteger(rBRS.Item("BRSAmt")) & " * " & intTotalDays & "/" & intTotalExDays

                                End If
                            End If

                            If dTransDate <> rBRS.Item("BRSISUDate") Then
                                dTransDate = rBRS.Item("BRSISUDate")
                                strLoan = ""
                                strLoan = "Right issued on " & formatDate(rBRS.Item("BRSISUDate"))
                                objDataTable.AddDtReportRow(strLoan, "", "", "", "", "", "Subtitle1")
                            End If

                            ' Write total Rights Issued into Data Table
                            strDescription = "Right issued to " & formatInteger(rBRS.Item("AmtB4BRS")) & " " & rBRS.Item("OrdIsuTypeDesc") & " issued on " & formatDate(rBRS.Item("OrdIsuDate"))
                            objDataTable.AddDtReportRow(strDescription, strCalString, formatInteger(decBRSAmt), strRoughFormulaString, formatInteger(decBRSTAmt), "", "Cals")

                            dRVTotalAmtBeBRS = dRVTotalAmtBeBRS + decBRSTAmt

                        Next

                    End If

                    ' As in pass 1, reset and then set to the sum of both corresponding-year
                    ' columns; it comes out 0 when includeRev is False.
                    PYRRightTotal = 0
                    PYRRightTotal = PYRRightTotal + (dRVTotalAmt + dRVTotalAmtBeBRS)

                    objDataTable.AddDtReportRow("Total", "", formatInteger(dRVTotalAmt), "", formatInteger(dRVTotalAmtBeBRS), "", "Total")
            End Select
        Next

        ' Taken after both passes, so the table holds the workings block followed by one block per
        ' report year.
        dtRightsResult = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

    ''' <summary>
    ''' Loads every type-8 right issued on or before the current report date, joined to its revision
    ''' ratio, with the query computing ExRightPrice. The inner join drops rights with no
    ''' ShareRevisionOrd row, and a right with several such rows appears once for each of them.
    ''' </summary>
    Private Sub LoadExRightPrice()
        Dim strSQL As String

        strSQL = "SELECT OrdShare.ID, OrdShare.CumRightPrice, OrdShare.IssuePrice, OrdShare.TypeOfShareID, ShareRevisionOrd.OrdShareFrom, ShareRevisionOrd.OrdShareTo, " & _
                 "(((ShareRevisionOrd.OrdShareTo*OrdShare.CumRightPrice)+ " & _
                 "(ShareRevisionOrd.OrdShareFrom*OrdShare.IssuePrice))/ " & _
                 "(ShareRevisionOrd.OrdShareFrom+ShareRevisionOrd.OrdShareTo)) AS ExRightPrice, " & _
                 "OrdShare.IssueDate " & _
                 "FROM OrdShare INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID " & _
                 "WHERE (((OrdShare.TypeOfShareID)=8) AND ((OrdShare.IssueDate)<=#" & _
                 formatDate(lRptParam.CurrentYearReportDate) & "#));"

        ' Replaces the previous table on each call.
        dtExRightPrice = dtblMain(strSQL)
    End Sub

    ''' <summary>
    ''' Returns the ExRightPrice of the first row with this ID, or 0 when the right is not in
    ''' dtExRightPrice because it was issued after the report date or has no revision row. The table
    ''' must be loaded first.
    ''' </summary>
    Public Function FilterExRightPrice(ByVal theID As Integer) As Decimal
        Dim theDataRows() As DataRow

        theDataRows = dtExRightPrice.Select("ID = " & theID)

        If theDataRows.Length > 0 Then
            FilterExRightPrice = theDataRows(0).Item("ExRightPrice")
        Else
            FilterExRightPrice = 0.0
        End If
    End Function

    ''' <summary>
    ''' Returns every loaded right issued on or before the given date, possibly an empty array.
    ''' Given the current report date, which the load already used as its cutoff, it returns all
    ''' loaded rows.
    ''' </summary>
    Public Function FilterExRightPrice(ByVal theReportDate As Date) As DataRow()
        Dim theDataRows() As DataRow

        theDataRows = dtExRightPrice.Select("IssueDate <= #" & formatDate(theReportDate) & "#")

        FilterExRightPrice = theDataRows
    End Function

    ''' <summary>
    ''' Same lookup as the ID form of FilterExRightPrice but for CumRightPrice, again 0 when the ID
    ''' is absent.
    ''' </summary>
    Private Function FilterCumRightPrice(ByVal theID As Integer) As Decimal
        Dim theDataRows() As DataRow

        theDataRows = dtExRightPrice.Select("ID = " & theID)

        If theDataRows.Length > 0 Then
            FilterCumRightPrice = theDataRows(0).Item("CumRightPrice")
        Else
            FilterCumRightPrice = 0.0
        End If
    End Function

    ''' <summary>
    ''' Collects the revisions issued strictly after the given right date as one row each, in ID
    ''' order, holding the factors CalculateRightIssue applies. Rights rows carry their two prices
    ''' and zero ratios; the other types carry their revision ratios and zero prices.
    ''' </summary>
    Private Function getPostRightRevisedRatio(ByVal _rightTransDate As Date, ByVal _reportDate As Date) As DataTable
        Dim PostRightRevisedRatio As New DataTable("PostRightRevisedRatio")
        Dim theRecord As DataRow = Nothing
        Dim i As Integer
        Dim theDataRows() As DataRow

        ' The column types fix how the factors are read back: ratios as Integer and prices as
        ' Decimal.
        With PostRightRevisedRatio.Columns
            .Add("ShareId", GetType(Decimal))
            .Add("ShareType", GetType(Short))
            .Add("RatioFrom", GetType(Integer))
            .Add("RatioTo", GetType(Integer))
            .Add("CumRightPrice", GetType(Decimal))
            .Add("ExRightPrice", GetType(Decimal))
        End With

        ' Code 2458 selects types 2, 4, 5 and 8 issued strictly after the date, so a revision on
        ' the same date as the right is not included; dtOrdShare itself stops at the current
        ' report date.
        theDataRows = LoadFMPResult(_rightTransDate, 2458)
        If theDataRows.Length > 0 Then
            For i = 0 To theDataRows.Length - 1
                ' 2 = Bonus
                ' 4 = Share Split
                ' 5 = Reverse Share Split
                ' 8 = Right Issued
                If theDataRows(i).Item("TypeOfShareID") = 8 Then
                    theRecord = PostRightRevisedRatio.NewRow

                    theRecord.Item("ShareId") = theDataRows(i).Item("ID")
                    theRecord.Item("ShareType") = theDataRows(i).Item("TypeOfShareID")
                    ' Ratios stay 0 for rights rows, since CalculateRightIssue's type-8 case reads
                    ' only the two prices.
                    theRecord.Item("RatioFrom") = 0
                    theRecord.Item("RatioTo") = 0
                    theRecord.Item("CumRightPrice") = theDataRows(i).Item("CumRightPrice")
                    ' The ex price comes from dtExRightPrice, so it is 0 when this right has no
                    ' row there.
                    theRecord.Item("ExRightPrice") = FilterExRightPrice(theDataRows(i).Item("ID"))

                    PostRightRevisedRatio.Rows.Add(theRecord)
                Else
                    theRecord = PostRightRevisedRatio.NewRow

                    theRecord.Item("ShareId") = theDataRows(i).Item("ID")
                    theRecord.Item("ShareType") = theDataRows(i).Item("TypeOfShareID")
                    ' These are the RevRatioFrom and RevRatioTo columns that LoadOrdShare fills
                    ' from ShareRevisionOrd for revision types.
                    theRecord.Item("RatioFrom") = theDataRows(i).Item("RevRatioFrom")
                    theRecord.Item("RatioTo") = theDataRows(i).Item("RevRatioTo")
                    theRecord.Item("CumRightPrice") = 0
                    theRecord.Item("ExRightPrice") = 0

                    PostRightRevisedRatio.Rows.Add(theRecord)
                End If
            Next
        End If

        Return PostRightRevisedRatio
    End Function

    ''' <summary>
    ''' Same flow as CalculateBonus but for type-4 revisions, filling dtShareSplitResult and the
    ''' ShareSplit totals.
    ''' </summary>
    Private Sub CalculateShareSplit()
        Dim objDataTable As New BuildDataTable
        Dim includeRev As Boolean = False
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, lRptParam.CurrentYearReportDate, Nothing, objDataTable, intLoop, includeRev, "Share Split")
                    Case 2
                        processCalWithRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, lRptParam.CorrespondYearReportDate, lRptParam.CurrentYearReportDate, objDataTable, intLoop, includeRev, "Share Split")
                End Select
            Next
            dtShareSplitResult = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CalculateBonus for type-5 revisions; this is the only section that opens with a
    ''' title row naming strCompanyName before the year blocks.
    ''' </summary>
    Private Sub CalculateReverseShareSplit()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer
        Dim includeRev As Boolean = False

        Try
            objDataTable.CreateDt_ReportData()
            objDataTable.AddDtReportRow(strCompanyName, "", "", "", "", "", "Title")
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, lRptParam.CurrentYearReportDate, Nothing, objDataTable, intLoop, includeRev, "Reverse Share Split")
                    Case 2
                        processCalWithRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, lRptParam.CorrespondYearReportDate, lRptParam.CurrentYearReportDate, objDataTable, intLoop, includeRev, "Reverse Share Split")
                End Select
            Next
            dtRShareSplitResult = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists type-7 rows up to each year end through processCalWithoutRevised into dtBizAcq and the
    ''' BizAcq totals.
    ''' </summary>
    Private Sub CalCulateBizCombination()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "BizCombination")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "BizCombination")
                End Select
            Next
            dtBizAcq = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Type-19 rows; processCalWithoutRevised also receives each year's start date, so only rows
    ''' whose life overlaps the year are counted, with the span clipped to the year.
    ''' </summary>
    Private Sub CalculateContingentlyIssuance()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "ContingentlyIssuance")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "ContingentlyIssuance")
                End Select
            Next
            dtContIsu = objDataTable.theDataTable
            objDataTable.DisposeDataTable()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Preference-share conversions (type 9) for each year; as in CalCulateFMP, the table is taken
    ''' inside the loop.
    ''' </summary>
    Private Sub CalCulateP2Ord()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "PreferenceShare")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "PreferenceShare")
                End Select
                dtP2OrdResult = objDataTable.theDataTable
                objDataTable.DisposeDataTable()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loan-stock conversions (type 11), following the same pattern as CalCulateP2Ord.
    ''' </summary>
    Private Sub CalCulateLS2Ord()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "LoanStock")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "LoanStock")
                End Select
                dtLS2OrdResult = objDataTable.theDataTable
                objDataTable.DisposeDataTable()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills the warrant table (type 16) and the WR2 totals.
    ''' </summary>
    Private Sub CalCulateWR2Ord()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        ' Options and warrants both come from the Options source in LoadOrdShare
                        ' and differ only by TypeOfShareID 15 or 16.
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "Warrant")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "Warrant")
                End Select
                dtWR2OrdResult = objDataTable.theDataTable
                objDataTable.DisposeDataTable()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Processes options (type 15) into dtOP2OrdResult and the OP2 totals.
    ''' </summary>
    Private Sub CalCulateOP2Ord()
        Dim objDataTable As New BuildDataTable
        Dim intLoop As Integer

        Try
            objDataTable.CreateDt_ReportData()
            For intLoop = 1 To lRptParam.YearsInReport
                Select Case intLoop
                    Case 1
                        processCalWithoutRevised(lRptParam.CurrentYearStartDate, lRptParam.CurrentYearEndDate, objDataTable, intLoop, "Option")
                    Case 2
                        processCalWithoutRevised(lRptParam.CorrespondYearStartDate, lRptParam.CorrespondYearEndDate, objDataTable, intLoop, "Option")
                End Select
                dtOP2OrdResult = objDataTable.theDataTable
                objDataTable.DisposeDataTable()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            objDataTable = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' One table holds every movement. Ordinary-share records come up to the current report date;
    ''' revision types 2, 4, 5 and 8 are joined to ShareRevisionOrd for their ratios, and the rest
    ''' get zero ratios. Preference, loan-stock and option/warrant conversions come up to the
    ''' current year end. Conversion rows use the transaction date as IssueDate, the instrument's ID
    ''' as ID, a fixed far expiry date, NoOfOrdShares as NoOfShares and the converted units as
    ''' ConvFromAmt. The inner join drops revision records with no ShareRevisionOrd row. The UNION of
    ''' the two ordinary-share parts drops rows that are identical in every column.
    ''' </summary>
    Private Sub LoadOrdShare()
        Dim mainSQLString As String

        mainSQLString = ""

        ' The five SELECTs must keep the same column count, order and types for the unions to
        ' work. The aliases are the names that LoadFMPResult, processCalWithoutRevised and the
        ' findLastBSR functions read, so a new column has to be added to every branch in the same
        ' position. Dates are inlined in #...# form through formatDate.
        mainSQLString = "SELECT OrdShare.ID, OrdShare.IssueDate as IssueDate, OrdShare.NoOfShares, OrdShare.CumRightPrice, " & _
                        "OrdShare.IssuePrice, OrdShare.TypeOfShareID, OrdShare.ExpiryDate, 0 AS ConvFromAmt, SubCategory.Name AS SubCat, " & _
                        "0 as RevRatioFrom, 0 as RevRatioTo FROM OrdShare " & _
                        "INNER JOIN SubCategory ON OrdShare.SubCategoryID = SubCategory.ID " & _
                        "WHERE OrdShare.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & "# AND OrdShare.TypeOfShareID Not In (2,4,5,8) " & _
                        "UNION " & _
                        "SELECT OrdShare.ID, OrdShare.IssueDate AS IssueDate, OrdShare.NoOfShares, OrdShare.CumRightPrice, OrdShare.IssuePrice, " & _
                        "OrdShare.TypeOfShareID, OrdShare.ExpiryDate, 0 AS ConvFromAmt, SubCategory.Name AS SubCat, " & _
                        "ShareRevisionOrd.OrdShareFrom AS RevRatioFrom, ShareRevisionOrd.OrdShareTo AS RevRatioTo FROM (OrdShare INNER JOIN " & _
                        "SubCategory ON OrdShare.SubCategoryID = SubCategory.ID) INNER JOIN " & _
                        "ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID WHERE OrdShare.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & _
                        "# AND OrdShare.TypeOfShareID In (2,4,5,8) " & _
                        "UNION ALL " & _
                        "SELECT PrefShare.ID, PrefTrans.TransDate as IssueDate, PrefTrans.NoOfOrdShares, 0 AS CumRightPrice, 0 AS IssuePrice, " & _
                        "PrefShare.TypeOfShareID, #01/01/2999# AS ExpiryDate, PrefTrans.NoOfPrefShares AS ConvFromAmt, SubCategory.Name AS SubCat, " & _
                        "0 as RevRatioFrom, 0 as RevRatioTo FROM (PrefShare INNER JOIN PrefTrans ON PrefShare.ID = PrefTrans.PresShareID) INNER " & _
                        "JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID " & _
                        "WHERE PrefTrans.TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "# AND PrefShare.TypeOfShareID = 9 " & _
                        "UNION ALL " & _
                        "SELECT LoanStock.ID, LoanStockTrans.TransDate as IssueDate, LoanStockTrans.NoOfOrdShares, 0 AS CumRightPrice, " & _
                        "0 AS IssuePrice, LoanStock.TypeOfShareID, #01/01/2999# AS ExpiryDate, LoanStockTrans.NoOfLSShares AS ConvFromAmt, " & _
                        "SubCategory.Name AS SubCat, 0 as RevRatioFrom, 0 as RevRatioTo FROM (LoanStock INNER JOIN LoanStockTrans ON " & _
                        "LoanStock.ID = LoanStockTrans.LoanStockID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                        "WHERE LoanStockTrans.TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "# AND LoanStock.TypeOfShareID = 11 " & _
                        "UNION ALL " & _
                        "SELECT Options.ID, OptionTrans.TransDate as IssueDate, OptionTrans.NoOfOrdShares, 0 AS CumRightPrice, 0 AS IssuePrice, " & _
                        "Options.TypeOfShareID, #01/01/2999# AS ExpiryDate, OptionTrans.NoOfCovOption AS ConvFromAmt, SubCategory.Name AS SubCat, " & _
                        "0 as RevRatioFrom, 0 as RevRatioTo FROM (Options INNER JOIN OptionTrans ON Options.ID = OptionTrans.OptionID) INNER JOIN " & _
                        "SubCategory ON Options.SubCategoryID = SubCategory.ID WHERE OptionTrans.TransDate <= #" & _
                              formatDate(lRptParam.CurrentYearEndDate) & "# AND Options.TypeOfShareID In (15,16) " & _
                        "ORDER BY TypeOfShareID,IssueDate,ID"

        ' Stored under the name dtOrdShare and reloaded from scratch on each call.
        dtOrdShare = dtblMainWithName(mainSQLString, "dtOrdShare")
    End Sub

    ''' <summary>
    ''' Filters dtOrdShare by a share type code. Most codes take rows of that type issued on or
    ''' before _endDate; code 19 also needs an ExpiryDate on or after _startDate; code 2458 takes
    ''' the four revision types issued strictly after _endDate, sorted by ID. An unlisted code
    ''' returns Nothing rather than an empty array.
    ''' </summary>
    Private Function LoadFMPResult(ByVal _endDate As Date, ByVal TypeOfShareID As Integer, Optional ByVal _startDate As String = "") As DataRow()
        Dim strSQL As String
        Dim strSort As String
        Dim theDataRows() As DataRow

        strSQL = ""
        theDataRows = Nothing

        Select Case TypeOfShareID
            Case 1  'Ordinary Shares
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 1"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 3  'Share Buy Back
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 3"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 7  'BizCombination
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 7"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 19 'Contingently Issuable
                ' A row is kept when it has an expiry that is not before the year start and was
                ' issued by the year end, so its life overlaps the year; rows with a null
                ' ExpiryDate are left out.
                strSQL = "((ExpiryDate is not Null)and(ExpiryDate >= #" & formatDate(_startDate) & "#)) AND " & _
                         "(IssueDate <= #" & formatDate(_endDate) & "#) AND (TypeOfShareID = 19)"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 9  'P2
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 9"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 11 'LP2
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 11"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 15 'OP2
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 15"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 16 'WR2
                strSQL = "IssueDate <=#" & formatDate(_endDate) & "# and TypeOfShareID = 16"
                theDataRows = dtOrdShare.Select(strSQL)
            Case 2458   'All Bonus Shares & Right Issue
                ' Here _endDate is a lower bound, the reverse of every other case.
                strSQL = "IssueDate > #" & formatDate(_endDate) & "# " & _
                         "and ((TypeOfShareID = 2) or (TypeOfShareID = 4) or (TypeOfShareID = 5) or (TypeOfShareID = 8))"
                strSort = "ID"
                theDataRows = dtOrdShare.Select(strSQL, strSort)
        End Select

        Return theDataRows
    End Function

    ''' <summary>
    ''' Loads revision rows holding, for each, the count before revision (AmtB4BRS), the revised
    ''' count (BRSAmt), the date of the shares being revised (OrdIsuDate) and the revision's own
    ''' date (BRSISUDate). The four branches cover revised ordinary shares and revised preference,
    ''' loan-stock and option conversions, keeping only revisions issued on or before the current
    ''' report date.
    ''' </summary>
    Private Sub LoadBRS()
        Dim strSQL As String

        ' In the first branch OrdShare is the revised share and OrdShare_1 the revision itself;
        ' the other branches match a conversion transaction on both ShareID and TransID and take
        ' the type name from BRSRevised.ShareType. Plain UNION removes rows identical in every
        ' column, and ORDER BY groups rows by revision type and then date.
        strSQL = "SELECT BRSRevised.ShareAvailableAmt AS AmtB4BRS, BRSRevised.RevisedAmt AS BRSAmt, OrdShare.IssueDate AS OrdIsuDate, " & _
                 "OrdShare.TypeOfShareID AS OrdIsuType, BRSRevised.ID AS BRSId, OrdShare.ID AS OrdIsuID, BRSRevised.RevisionType AS BRSRevisionType, " & _
                 "OrdShare_1.IssueDate AS BRSISUDate, BRSRevised.OrdShareID AS BRSOrdShareID, TypeOfShare.Name AS OrdIsuTypeDesc FROM ((BRSRevised INNER JOIN " & _
                 "OrdShare ON BRSRevised.ShareID = OrdShare.ID) INNER JOIN OrdShare AS OrdShare_1 ON BRSRevised.OrdShareID = OrdShare_1.ID) " & _
                 "INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID WHERE OrdShare_1.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & "# " & _
                 "UNION " & _
                 "SELECT BRSRevised.ShareAvailableAmt AS AmtB4BRS, BRSRevised.RevisedAmt AS BRSAmt, " & _
                 "PrefTrans.TransDate AS OrdIsuDate, BRSRevised.ShareType AS OrdIsuType, BRSRevised.ID AS BRSId, " & _
                 "PrefTrans.ID AS OrdIsuID, BRSRevised.RevisionType AS BRSRevisionType, OrdShare.IssueDate AS BRSISUDate, " & _
                 "BRSRevised.OrdShareID AS BRSOrdShareID, TypeOfShare.Name AS OrdIsuTypeDesc FROM ((PrefTrans INNER JOIN " & _
                 "BRSRevised ON (PrefTrans.PresShareID = BRSRevised.ShareID) AND (PrefTrans.ID = BRSRevised.TransID)) INNER " & _
                 "JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID) INNER JOIN TypeOfShare ON " & _
                 "BRSRevised.ShareType = TypeOfShare.ID WHERE OrdShare.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & "# " & _
                 "UNION " & _
                 "SELECT BRSRevised.ShareAvailableAmt AS AmtB4BRS, BRSRevised.RevisedAmt AS BRSAmt, " & _
                 "LoanStockTrans.TransDate AS OrdIsuDate, BRSRevised.ShareType AS OrdIsuType, BRSRevised.ID AS BRSId, " & _
                 "LoanStockTrans.ID AS OrdIsuID, BRSRevised.RevisionType AS BRSRevisionType, OrdShare.IssueDate AS BRSISUDate, " & _
                 "BRSRevised.OrdShareID AS BRSOrdShareID, TypeOfShare.Name AS OrdIsuTypeDesc FROM ((LoanStockTrans INNER JOIN " & _
                 "BRSRevised ON (LoanStockTrans.LoanStockID = BRSRevised.ShareID) AND (LoanStockTrans.ID = BRSRevised.TransID)) " & _
                 "INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID) INNER JOIN TypeOfShare ON " & _
                 "BRSRevised.ShareType = TypeOfShare.ID WHERE OrdShare.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & "# " & _
                 "UNION " & _
                 "SELECT BRSRevised.ShareAvailableAmt AS AmtB4BRS, BRSRevised.RevisedAmt AS BRSAmt, " & _
                 "OptionTrans.TransDate AS OrdIsuDate, BRSRevised.ShareType AS OrdIsuType, BRSRevised.ID AS BRSId, " & _
                 "OptionTrans.ID AS OrdIsuID, BRSRevised.RevisionType AS BRSRevisionType, OrdShare.IssueDate AS BRSISUDate, " & _
                 "BRSRevised.OrdShareID AS BRSOrdShareID, TypeOfShare.Name AS OrdIsuTypeDesc FROM ((OptionTrans INNER JOIN " & _
                 "BRSRevised ON (OptionTrans.OptionID = BRSRevised.ShareID) AND (OptionTrans.ID = BRSRevised.TransID)) INNER " & _
                 "JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID) INNER JOIN TypeOfShare ON " & _
                 "BRSRevised.ShareType = TypeOfShare.ID WHERE OrdShare.IssueDate <= #" & formatDate(lRptParam.CurrentYearReportDate) & "# " & _
                 "ORDER BY BRSRevisionType,BRSISUDate,OrdIsuType"

        ' FilterBRS reads this table, so this load must run before any bonus, split or rights
        ' section.
        dtBSR = dtblMain(strSQL)
    End Sub

    ''' <summary>
    ''' Returns revisions of one type issued on or before _BRSISUDate whose revised shares date from
    ''' _OrdIsuDate or earlier, oldest revision first. The type names accepted here differ from the
    ''' display names processCalWithRevised receives, and any other name returns Nothing.
    ''' </summary>
    Private Function FilterBRS(ByVal _BRSISUDate As Date, ByVal BRSRevisionType As String, ByVal _OrdIsuDate As Date) As DataRow()
        Dim theDataRows() As DataRow = Nothing
        Dim filterBy As String
        Dim strSort As String

        strSort = "BRSISUDate Asc"

        Select Case BRSRevisionType
            Case "Bonus"
                filterBy = "BRSISUDate <=#" & formatDate(_BRSISUDate) & "# and OrdIsuDate <=#" & formatDate(_OrdIsuDate) & "# and BRSRevisionType = 2"
                theDataRows = dtBSR.Select(filterBy, strSort)
            Case "ShareSplit"
                filterBy = "BRSISUDate <=#" & formatDate(_BRSISUDate) & "# and OrdIsuDate <=#" & formatDate(_OrdIsuDate) & "# and BRSRevisionType = 4"
                theDataRows = dtBSR.Select(filterBy, strSort)
            Case "ReverseShareSplit"
                filterBy = "BRSISUDate <=#" & formatDate(_BRSISUDate) & "# and OrdIsuDate <=#" & formatDate(_OrdIsuDate) & "# and BRSRevisionType = 5"
                theDataRows = dtBSR.Select(filterBy, strSort)
            Case "RightIssue"
                filterBy = "BRSISUDate <=#" & formatDate(_BRSISUDate) & "# and OrdIsuDate <=#" & formatDate(_OrdIsuDate) & "# and BRSRevisionType = 8"
                theDataRows = dtBSR.Select(filterBy, strSort)
        End Select

        Return theDataRows
    End Function

    ''' <summary>
    ''' Returns the ID of the matching revision with the highest ID, or 0 when none is on or before
    ''' theDate; the date only filters, so "last" means highest ID. dtOrdShare must already be
    ''' loaded.
    ''' </summary>
    Public Function findLastBSR(ByVal theDate As Date) As Integer
        Dim theDataRows() As DataRow
        findLastBSR = 0

        ' Using DESC to get the last revision following B4 the value of decesending date
        theDataRows = dtOrdShare.Select("IssueDate <=#" & formatDate(theDate) & "# AND TypeOfShareID in (2,4,5,8)", "ID desc")
        If theDataRows.Length > 0 Then findLastBSR = theDataRows(0).Item("ID")
    End Function

    ''' <summary>
    ''' Returns the IssueDate of that same highest-ID row; with no match the result is never
    ''' assigned and comes back as the default Date value.
    ''' </summary>
    Public Function findLastBSRDate(ByVal theDate As Date) As Date
        Dim theDataRows() As DataRow

        ' Using DESC to get the last revision following B4 the value of decesending date
        theDataRows = dtOrdShare.Select("IssueDate <=#" & formatDate(theDate) & "# AND TypeOfShareID in (2,4,5,8)", "ID desc")
        If theDataRows.Length > 0 Then findLastBSRDate = theDataRows(0).Item("IssueDate")
    End Function

    ''' <summary>
    ''' Range form with both bounds inclusive; 0 when nothing falls in the range.
    ''' </summary>
    Public Function findLastBSR(ByVal theSDate As Date, ByVal theEDate As Date) As Integer
        Dim theDataRows() As DataRow
        findLastBSR = 0

        ' Using DESC to get the last revision following B4 the value of decesending date
        theDataRows = dtOrdShare.Select("IssueDate >=#" & formatDate(theSDate) & "# AND IssueDate <=#" & formatDate(theEDate) & "# and TypeOfShareID in (2,4,5,8)", "ID DESC")
        If theDataRows.Length > 0 Then findLastBSR = theDataRows(0).Item("ID")
    End Function

    ''' <summary>
    ''' Range form of findLastBSRDate, returning the default Date value when nothing matches.
    ''' </summary>
    Public Function findLastBSRDate(ByVal theSDate As Date, ByVal theEDate As Date) As Date
        Dim theDataRows() As DataRow

        ' Using DESC to get the last revision following B4 the value of decesending date
        theDataRows = dtOrdShare.Select("IssueDate >=#" & formatDate(theSDate) & "# AND IssueDate <=#" & formatDate(theEDate) & "# AND TypeOfShareID in (2,4,5,8)", "ID DESC")
        If theDataRows.Length > 0 Then findLastBSRDate = theDataRows(0).Item("IssueDate")
    End Function

    ''' <summary>
    ''' Writes one year's block for a bonus, split or reverse-split section: a title, the matching
    ''' revision rows under one subtitle per revision date, each with BRSAmt scaled by a ratio, then
    ''' a Total row. YearsInReport is the caller's loop index, 1 for the current year and 2 for the
    ''' corresponding year, and picks the day counter and the total field. includeRev is read and
    ''' written: when set it switches the revision cutoff to RptDateInLastRevYr, and once any rows
    ''' are processed it is set True for the caller's next pass.
    ''' </summary>
    Private Sub processCalWithRevised(ByRef FinStartDate As Date, ByRef FinEndDate As Date, ByRef FinRptDate As Date, ByRef RptDateInLastRevYr As Date, _
                                      ByRef objDataTable As BuildDataTable, ByRef YearsInReport As Integer, ByRef includeRev As Boolean, ByVal shareType As String)

        Dim theDataRows() As DataRow = Nothing
        Dim dIssueDate As Date

        Dim iTimeFrom As Integer
        Dim iTimeTo As Integer
        Dim dDaysRatio As Decimal
        Dim decBRSAmount As Decimal
        Dim strDescription As String
        Dim strDescription2 As String
        Dim strRoughSTCalString As String


        ' Minimum Date value, so a first row with any later revision date gets a subtitle.
        dIssueDate = #1/1/0001#

        Select Case shareType
            Case "Bonus"
                objDataTable.AddDtReportRow("Bonus allotment as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
            Case "Share Split"
                objDataTable.AddDtReportRow("Share split as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
            Case "Reverse Share Split"
                objDataTable.AddDtReportRow("Reverse share split as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
        End Select

        ' The OrdIsuDate bound is FinEndDate in both branches; only the revision-date bound
        ' changes.
        If includeRev = True Then
            Select Case shareType
                Case "Bonus"
                    theDataRows = FilterBRS(RptDateInLastRevYr, "Bonus", FinEndDate)
                Case "Share Split"
                    theDataRows = FilterBRS(RptDateInLastRevYr, "ShareSplit", FinEndDate)
                Case "Reverse Share Split"
                    theDataRows = FilterBRS(RptDateInLastRevYr, "ReverseShareSplit", FinEndDate)
            End Select
        Else
            Select Case shareType
                Case "Bonus"
                    theDataRows = FilterBRS(FinRptDate, "Bonus", FinEndDate)
                Case "Share Split"
                    theDataRows = FilterBRS(FinRptDate, "ShareSplit", FinEndDate)
                Case "Reverse Share Split"
                    theDataRows = FilterBRS(FinRptDate, "ReverseShareSplit", FinEndDate)
            End Select
        End If

        ' shareType must be one of the three names above; otherwise theDataRows is still Nothing
        ' here and reading Length throws NullReferenceException.
        If theDataRows.Length > 0 Then

            For Each rBRSRevised As DataRow In theDataRows
                decBRSAmount = 0
                iTimeFrom = 0
                iTimeTo = 0
                strDescription = ""
                strRoughSTCalString = ""

                ' Count the days between BRS iss date & Fin Start/End Date
                If YearsInReport = 1 Then
                    ' The three-argument getDays form takes the date of the revised shares; after
                    ' the call the ratio is c over DaysInYear.
                    lRptParam.ObjDaysCRY.getDays(rBRSRevised.Item("OrdIsuDate"), #12/30/1899#, True)

                    iTimeFrom = lRptParam.ObjDaysCRY.c
                    iTimeTo = lRptParam.ObjDaysCRY.DaysInYear

                ElseIf YearsInReport > 1 Then
                    lRptParam.ObjDaysPRY.getDays(rBRSRevised.Item("OrdIsuDate"), #12/30/1899#, True)

                    iTimeFrom = lRptParam.ObjDaysPRY.c
                    iTimeTo = lRptParam.ObjDaysPRY.DaysInYear

                End If

                ' FilterBRS sorts by BRSISUDate, so one subtitle is written per distinct revision
                ' date.
                If dIssueDate <> rBRSRevised.Item("BRSISUDate") Then
                    dIssueDate = rBRSRevised.Item("BRSISUDate")
                    strDescription2 = ""

                    Select Case shareType
                        Case "Bonus"
                            strDescription2 = "Bonus issue on " & formatDate(rBRSRevised.Item("BRSISUDate"))
                        Case "Share Split"
                            strDescription2 = "Share split issue on " & formatDate(rBRSRevised.Item("BRSISUDate"))
                        Case "Reverse Share Split"
                            strDescription2 = "Reverse share split issue on " & formatDate(rBRSRevised.Item("BRSISUDate"))
                    End Select

                    objDataTable.AddDtReportRow(strDescription2, "", "", "", "", "", "Subtitle1")
                End If

                ' Integer / Integer gives a Double here; if DaysInYear is 0 the result is infinite
                ' or NaN, and converting it to Decimal throws OverflowException, which the calling
                ' section's Catch shows.
                dDaysRatio = iTimeFrom / iTimeTo

                Select Case shareType
                    Case "Bonus"
                        strDescription = "Bonus shares issued for " & formatInteger(rBRSRevised.Item("AmtB4BRS")) & " " & rBRSRevised.Item("OrdIsuTypeDesc") & " shares issued on " & formatDate(rBRSRevised.Item("OrdIsuDate"))
                    Case "Share Split"
                        strDescription = "Share split of " & formatInteger(rBRSRevised.Item("AmtB4BRS")) & " " & rBRSRevised.Item("OrdIsuTypeDesc") & " shares issued on " & formatDate(rBRSRevised.Item("OrdIsuDate"))
                    Case "Reverse Share Split"
                        strDescription = "Reverse share split of " & formatInteger(rBRSRevised.Item("AmtB4BRS")) & " " & rBRSRevised.Item("OrdIsuTypeDesc") & " shares issued on " & formatDate(rBRSRevised.Item("OrdIsuDate"))
                End Select

                strRoughSTCalString = formatInteger(rBRSRevised.Item("BRSAmt")) & " * " & iTimeFrom & " / " & iTimeTo

                ' For a BRSAmt of 1,000 with c at 73 and DaysInYear at 365 the ratio is 0.2 and
                ' the row amount is 200.
                decBRSAmount = rBRSRevised.Item("BRSAmt") * dDaysRatio

                objDataTable.AddDtReportRow(strDescription, strRoughSTCalString, formatInteger(decBRSAmount), "", "", "", "Cals")

                ' Each row's Decimal amount is added to the chosen field, which rounds on every
                ' add, so the Total can differ slightly from the sum of the row figures shown.
                Select Case shareType
                    Case "Bonus"
                        If YearsInReport = 1 Then
                            CYRBonusTotal = CYRBonusTotal + decBRSAmount
                        ElseIf YearsInReport > 1 Then
                            PYRBonusTotal = PYRBonusTotal + decBRSAmount
                        End If
                    Case "Share Split"
                        If YearsInReport = 1 Then
                            CYRShareSplitTotal = CYRShareSplitTotal + decBRSAmount
                        ElseIf YearsInReport > 1 Then
                            PYRShareSplitTotal = PYRShareSplitTotal + decBRSAmount
                        End If
                    Case "Reverse Share Split"
                        If YearsInReport = 1 Then
                            CYRRShareSplitTotal = CYRRShareSplitTotal + decBRSAmount
                        ElseIf YearsInReport > 1 Then
                            PYRRShareSplitTotal = PYRRShareSplitTotal + decBRSAmount
                        End If
                End Select

            Next
            ' Set only when at least one row was processed and not cleared here, so the caller's
            ' next pass uses RptDateInLastRevYr.
            includeRev = True
        Else
            ' With no rows the totals stay as they are, and the Total row below still shows the
            ' field's current value.
            Select Case shareType
                Case "Bonus"
                    If YearsInReport = 1 Then
                        CYRBonusTotal = CYRBonusTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRBonusTotal = PYRBonusTotal + 0
                    End If
                Case "Share Split"
                    If YearsInReport = 1 Then
                        CYRShareSplitTotal = CYRShareSplitTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRShareSplitTotal = PYRShareSplitTotal + 0
                    End If
                Case "Reverse Share Split"
                    If YearsInReport = 1 Then
                        CYRRShareSplitTotal = CYRRShareSplitTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRRShareSplitTotal = PYRRShareSplitTotal + 0
                    End If
            End Select
        End If

        ' The Total row shows the running field, which includes anything added by earlier calls on
        ' this instance.
        Select Case shareType
            Case "Bonus"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(CYRBonusTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(PYRBonusTotal), "", "", "", "Total")
                End If
            Case "Share Split"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(CYRShareSplitTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(PYRShareSplitTotal), "", "", "", "Total")
                End If
            Case "Reverse Share Split"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(CYRRShareSplitTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(PYRRShareSplitTotal), "", "", "", "Total")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes one year's block for a plain list section: a title, one Cals row per matching
    ''' dtOrdShare record with NoOfShares scaled by a ratio, and a Total row, adding each amount to
    ''' the section's CYR or PYR field. shareType picks both the LoadFMPResult code and the wording,
    ''' and YearsInReport is the caller's loop index.
    ''' </summary>
    Private Sub processCalWithoutRevised(ByRef FinStartDate As Date, ByRef FinEndDate As Date, ByRef objDataTable As BuildDataTable, ByRef YearsInReport As Integer, ByVal shareType As String)

        Dim theDataRows() As DataRow = Nothing
        Dim tmpIssueDate As Date
        Dim tmpExpDate As Date

        Dim iTimeFrom As Integer
        Dim iTimeTo As Integer
        Dim dDaysRatio As Decimal
        Dim strRoughSTCalString As String
        Dim strDescription2 As String
        Dim decActualAmt As Decimal

        ' Codes used: FullMarketPrice 1, ShareBuyBack 3, BizCombination 7, ContingentlyIssuance 19
        ' with the year start also passed, PreferenceShare 9, LoanStock 11, Option 15 and Warrant
        ' 16; any other shareType leaves theDataRows Nothing and the Length check throws.
        Select Case shareType
            Case "FullMarketPrice"
                objDataTable.AddDtReportRow("List of ordinary shares issued as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 1)
            Case "ShareBuyBack"
                objDataTable.AddDtReportRow("List of shares buy back/resale of treasury shares as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 3)
            Case "BizCombination"
                objDataTable.AddDtReportRow("List of shares issued for biz combination as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 7)
            Case "ContingentlyIssuance"
                objDataTable.AddDtReportRow("List of contingently issuable shares as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 19, FinStartDate)
            Case "PreferenceShare"      'Preference shares
                objDataTable.AddDtReportRow("List of conversion of preference shares as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 9)
            Case "LoanStock"    'Loan Stock
                objDataTable.AddDtReportRow("List of conversion of loan stock as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 11)
            Case "Option"       'Option
                objDataTable.AddDtReportRow("List of conversion of options as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 15)
            Case "Warrant"      'Warrant
                objDataTable.AddDtReportRow("List of conversion of warrant as at " & formatDate(FinEndDate), "", "", "", "", "", "Title")
                theDataRows = LoadFMPResult(FinEndDate, 16)
        End Select

        If theDataRows.Length > 0 Then
            For Each rFMP As DataRow In theDataRows
                iTimeFrom = 0
                iTimeTo = 0
                dDaysRatio = 0
                strDescription2 = ""
                strRoughSTCalString = ""
                decActualAmt = 0.0

                Select Case shareType
                    Case "FullMarketPrice", "ShareBuyBack", "BizCombination", "PreferenceShare", "LoanStock", "Option", "Warrant"
                        If YearsInReport = 1 Then
                            ' Non-contingent rows pass only their IssueDate with flag True; the
                            ' ratio is c over DaysInYear from ObjDaysCRY on pass 1 and from
                            ' ObjDaysPRY otherwise.
                            lRptParam.ObjDaysCRY.getDays(rFMP.Item("IssueDate"), #12/30/1899#, True)

                            iTimeFrom = lRptParam.ObjDaysCRY.c
                            iTimeTo = lRptParam.ObjDaysCRY.DaysInYear
                        Else
                            lRptParam.ObjDaysPRY.getDays(rFMP.Item("IssueDate"), #12/30/1899#, True)

                            iTimeFrom = lRptParam.ObjDaysPRY.c
                            iTimeTo = lRptParam.ObjDaysPRY.DaysInYear

                        End If
                    Case "ContingentlyIssuance"
                        ' Contingent rows use a clipped span, from the later of IssueDate and
                        ' FinStartDate to the earlier of ExpiryDate and FinEndDate, passed to
                        ' getDays with flag False. A row issued before the year and expiring after
                        ' it gets the whole year; one issued mid-year gets its issue date to the
                        ' year end.
                        If rFMP.Item("IssueDate") > FinStartDate Then
                            tmpIssueDate = rFMP.Item("IssueDate")
                        Else
                            tmpIssueDate = FinStartDate
                        End If
                        If rFMP.Item("ExpiryDate") < FinEndDate Then
                            tmpExpDate = rFMP.Item("ExpiryDate")
                        Else
                            tmpExpDate = FinEndDate
                        End If
                        If YearsInReport = 1 Then
                            lRptParam.ObjDaysCRY.getDays(tmpIssueDate, tmpExpDate, False)

                            iTimeFrom = lRptParam.ObjDaysCRY.c
                            iTimeTo = lRptParam.ObjDaysCRY.DaysInYear
                        ElseIf YearsInReport > 1 Then
                            lRptParam.ObjDaysPRY.getDays(tmpIssueDate, tmpExpDate, False)

                            iTimeFrom = lRptParam.ObjDaysPRY.c
                            iTimeTo = lRptParam.ObjDaysPRY.DaysInYear

                        End If
                End Select

                ' Same Double-to-Decimal conversion as in processCalWithRevised, so a DaysInYear
                ' of 0 throws OverflowException.
                dDaysRatio = iTimeFrom / iTimeTo

                Select Case shareType
                    Case "FullMarketPrice", "BizCombination", "ContingentlyIssuance"
                        strDescription2 = formatInteger(rFMP.Item("NoOfShares")) & " issued on " & formatDate(rFMP.Item("IssueDate"))
                    Case "ShareBuyBack"
                        ' A positive NoOfShares reads as a resale of treasury shares; zero or less
                        ' reads as a buy-back, and the amount enters the total with the same sign.
                        If rFMP.Item("NoOfShares") > 0 Then
                            strDescription2 = "Resale of " & formatInteger(rFMP.Item("NoOfShares")) & " treasury shares on " & formatDate(rFMP.Item("IssueDate"))
                        Else
                            strDescription2 = formatInteger(rFMP.Item("NoOfShares")) & "  shares buy-back on " & formatDate(rFMP.Item("IssueDate"))
                        End If
                    Case "PreferenceShare", "LoanStock", "Option", "Warrant"
                        ' Conversion rows show the converted units (ConvFromAmt) and the
                        ' instrument's SubCategory name, while the computed figure uses
                        ' NoOfShares, the ordinary shares received.
                        strDescription2 = "Conversion of " & formatInteger(rFMP.Item("ConvFromAmt")) & " " & rFMP.Item("SubCat") & _
                                          " share to " & formatInteger(rFMP.Item("NoOfShares")) & " ordinary shares on " & _
                                          formatDate(rFMP.Item("IssueDate"))
                End Select

                strRoughSTCalString = formatInteger(rFMP.Item("NoOfShares")) & " * " & iTimeFrom & " / " & iTimeTo
                ' Unlike processCalWithRevised, the product goes through formatInteger before it
                ' is stored and totalled; 5,000 shares with c at 91 and DaysInYear at 365 give
                ' about 1,246.6 before that step.
                decActualAmt = formatInteger(rFMP.Item("NoOfShares") * dDaysRatio)

                objDataTable.AddDtReportRow(strDescription2, strRoughSTCalString, formatInteger(decActualAmt), "", "", "", "Cals")

                ' Each amount goes to the pass-1 or pass-2 field of the section; a YearsInReport
                ' of 0 or less matches neither branch and adds nothing.
                Select Case shareType
                    Case "FullMarketPrice"
                        If YearsInReport = 1 Then
                            CYROrdShareTotal = CYROrdShareTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYROrdShareTotal = PYROrdShareTotal + decActualAmt
                        End If

                    Case "ShareBuyBack"
                        If YearsInReport = 1 Then
                            CYRShareBuyBackBasTotal = CYRShareBuyBackBasTotal + +decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRShareBuyBackBasTotal = PYRShareBuyBackBasTotal + decActualAmt
                        End If
                    Case "BizCombination"
                        If YearsInReport = 1 Then
                            CYRBizAcqTotal = CYRBizAcqTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRBizAcqTotal = PYRBizAcqTotal + decActualAmt
                        End If
                    Case "ContingentlyIssuance"
                        If YearsInReport = 1 Then
                            CYRContIsuTotal = CYRContIsuTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRContIsuTotal = PYRContIsuTotal + decActualAmt
                        End If
                    Case "PreferenceShare"
                        If YearsInReport = 1 Then
                            CYRPS2OrdBasTotal = CYRPS2OrdBasTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRPS2OrdBasTotal = PYRPS2OrdBasTotal + decActualAmt
                        End If
                    Case "LoanStock"
                        If YearsInReport = 1 Then
                            CYRLS2OrdBasTotal = CYRLS2OrdBasTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRLS2OrdBasTotal = PYRLS2OrdBasTotal + decActualAmt
                        End If
                    Case "Option"
                        If YearsInReport = 1 Then
                            CYROP2OrdBasTotal = CYROP2OrdBasTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYROP2OrdBasTotal = PYROP2OrdBasTotal + decActualAmt
                        End If
                    Case "Warrant"
                        If YearsInReport = 1 Then
                            CYRWR2OrdBasTotal = CYRWR2OrdBasTotal + decActualAmt
                        ElseIf YearsInReport > 1 Then
                            PYRWR2OrdBasTotal = PYRWR2OrdBasTotal + decActualAmt
                        End If
                End Select
            Next
        Else
            Select Case shareType
                Case "FullMarketPrice"
                    If YearsInReport = 1 Then
                        CYROrdShareTotal = CYROrdShareTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYROrdShareTotal = PYROrdShareTotal + 0
                    End If
                Case "ShareBuyBack"
                    If YearsInReport = 1 Then
                        CYRShareBuyBackBasTotal = CYRShareBuyBackBasTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRShareBuyBackBasTotal = PYRShareBuyBackBasTotal + 0
                    End If
                Case "BizCombination"
                    If YearsInReport = 1 Then
                        CYRBizAcqTotal = CYRBizAcqTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRBizAcqTotal = PYRBizAcqTotal + 0
                    End If
                Case "ContingentlyIssuance"
                    If YearsInReport = 1 Then
                        CYRContIsuTotal = CYRContIsuTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRContIsuTotal = PYRContIsuTotal + 0
                    End If
                Case "PreferenceShare"
                    If YearsInReport = 1 Then
                        CYRPS2OrdBasTotal = CYRPS2OrdBasTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRPS2OrdBasTotal = PYRPS2OrdBasTotal + 0
                    End If
                Case "LoanStock"
                    If YearsInReport = 1 Then
                        CYRLS2OrdBasTotal = CYRLS2OrdBasTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRLS2OrdBasTotal = PYRLS2OrdBasTotal + 0
                    End If
                Case "Option"
                    If YearsInReport = 1 Then
                        CYROP2OrdBasTotal = CYROP2OrdBasTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYROP2OrdBasTotal = PYROP2OrdBasTotal + 0
                    End If
                Case "Warrant"
                    If YearsInReport = 1 Then
                        CYRWR2OrdBasTotal = CYRWR2OrdBasTotal + 0
                    ElseIf YearsInReport > 1 Then
                        PYRWR2OrdBasTotal = PYRWR2OrdBasTotal + 0
                    End If
            End Select
        End If

        ' The Total row prints the running field, so it includes amounts added by earlier calls on
        ' this instance.
        Select Case shareType
            Case "FullMarketPrice"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYROrdShareTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYROrdShareTotal), "", "", "", "Total")
                End If
            Case "ShareBuyBack"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(CYRShareBuyBackBasTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total", "", formatInteger(PYRShareBuyBackBasTotal), "", "", "", "Total")
                End If
            Case "BizCombination"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYRBizAcqTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYRBizAcqTotal), "", "", "", "Total")
                End If
            Case "ContingentlyIssuance"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYRContIsuTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYRContIsuTotal), "", "", "", "Total")
                End If
            Case "PreferenceShare"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYRPS2OrdBasTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYRPS2OrdBasTotal), "", "", "", "Total")
                End If
            Case "LoanStock"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYRLS2OrdBasTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYRLS2OrdBasTotal), "", "", "", "Total")
                End If
            Case "Option"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYROP2OrdBasTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYROP2OrdBasTotal), "", "", "", "Total")
                End If
            Case "Warrant"
                If YearsInReport = 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(CYRWR2OrdBasTotal), "", "", "", "Total")
                ElseIf YearsInReport > 1 Then
                    objDataTable.AddDtReportRow("Total ", "", formatInteger(PYRWR2OrdBasTotal), "", "", "", "Total")
                End If
        End Select
    End Sub
End Class
