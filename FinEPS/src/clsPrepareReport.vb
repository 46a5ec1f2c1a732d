''' <summary>
''' Builds the EPS report tables for a current period and an optional comparative period. Set the
''' period properties, call main, then read the public DataTable fields. Helper classes receive this
''' instance and read its properties.
''' </summary>
Public Class clsPrepareReport
    ''' <summary>
    ''' Current-period (CR) and comparative-period (PR) settings, written through the properties
    ''' below before main runs. Start and end dates go to the Days objects in main. The report dates
    ''' drive retrieveRI and findLastBSR. The end dates are formatted into every section title and
    ''' passed to the anti-dilution and market price helpers.
    ''' </summary>
    Private CRStartDate As Date
    Private CREndDate As Date
    Private CRReportDate As Date
    Private PRStartDate As Date
    Private PREndDate As Date
    Private PRReportDate As Date
    ''' <summary>
    ''' PRYearId is the only value main tests to choose the layout: 0 gives a one-period report and
    ''' any other value a two-period one. CRYearId is not read anywhere else in this class.
    ''' </summary>
    Private CRYearId As Integer
    Private PRYearId As Integer
    ''' <summary>
    ''' Period count for the whole run, written only by main. Every "For intCntr = 1 To YrInRpt"
    ''' loop runs once or twice from it. At 0 those loops, and the single-period EPS branch, would
    ''' add nothing.
    ''' </summary>
    Private YrInRpt As Integer
    Private CRQuarterId As Integer
    Private PRQuarterId As Integer
    Private CRMonthId As Integer
    Private PRMonthId As Integer
    Private CRYearToDateId As Integer
    Private PRYearToDateId As Integer
    ''' <summary>
    ''' The descriptions appear only as column headings in the title rows of the share section and
    ''' the Basic EPS section.
    ''' </summary>
    Private CRYearDesc As String
    Private PRYearDesc As String
    ''' <summary>
    ''' Within this class these three values and the two tax rates are only stored and returned
    ''' through their properties.
    ''' </summary>
    Private MktPriceRecType As String
    Private PnLRecType As String
    Private RptMode As String
    Private CRTaxRate As Decimal
    Private PRTaxRate As Decimal
    Private decCrDilutedEPS As Decimal
    Private decCoDilutedEPS As Decimal
    ''' <summary>
    ''' These are typed Short while their properties are Object, so each assignment converts the
    ''' value, and a number outside the Short range throws in the setter. intRISplitPeriod and
    ''' intRIConvSecurities are passed unchanged to every AntiDilutedReport call. When a rights
    ''' issue exists, intRISplitPeriod = 1 selects the plain lookup and label paths.
    ''' </summary>
    Private intMrkPriceCalMethod As Short
    Private intRIConvSecurities As Short
    Private intRISplitPeriod As Short

    ''' <summary>
    ''' Public results are plain fields filled during main. The rows of dtProfit are rewritten in
    ''' place by preparePnLRecordsPostAntiDilution, so a caller that reads it after main sees the
    ''' recomputed adjustment, subtotal and total cells.
    ''' </summary>
    Public dtFMP As DataTable
    Public dtProfit As DataTable
    'Common Shares
    Public dtShareBuyBackResult As DataTable
    ''' <summary>
    ''' Each of these is the detail table that clsFullMarketPrice produced for one line of the basic
    ''' share section. It is assigned just before that line is added in prepareSharesRecords.
    ''' </summary>
    Public dtShareSplitResult As DataTable
    Public dtRShareSplitResult As DataTable
    Public dtBonusResult As DataTable
    Public dtRightsResult As DataTable
    Public dtBizAcq As DataTable
    Public dtContIsu As DataTable
    Public dtP2OrdResult As DataTable
    Public dtLS2OrdResult As DataTable
    Public dtOP2OrdResult As DataTable
    Public dtWR2OrdResult As DataTable
    'AntiDilution
    Public dtPFPSAd As DataTable
    Public dtPFFLAd As DataTable
    Public dtLSPSAd As DataTable
    Public dtLSFLAd As DataTable
    Public dtOPPSAd As DataTable
    Public dtOPFLAd As DataTable
    Public dtWRPSAd As DataTable
    Public dtWRFLAd As DataTable
    ''' <summary>
    ''' dtShares holds the basic share section and then the diluted one. dtEPS holds the EPS lines,
    ''' and dtAntiDilution holds the raw clsAntiDilution result that most later steps filter. dtRank
    ''' holds the ranking list, and dtAvrMrkPrice holds the average market price section.
    ''' </summary>
    Public dtShares As DataTable
    Public dtEPS As DataTable
    Public dtAntiDilution As DataTable
    Public dtRank As DataTable
    Public dtAvrMrkPrice As DataTable

    ''' <summary>
    ''' These totals are only ever added to with += and are never reset in main. A second call to
    ''' main on the same instance would add on top of the first run's figures.
    ''' </summary>
    Private CYRSharesBasAmt As Decimal
    Private PYRSharesBasAmt As Decimal
    Private CYRSharesDilAmt As Decimal
    Private PYRSharesDilAmt As Decimal
    Private CRNetPnLConBas As Decimal
    Private CRNetPnLConDil As Decimal
    Private PRNetPnLConBas As Decimal
    Private PRNetPnLConDil As Decimal

    Private CRNetPnLBas As Decimal
    Private CRNetPnLDil As Decimal
    Private PRNetPnLBas As Decimal
    Private PRNetPnLDil As Decimal

    Private CYRBasEPS As Decimal
    Private PYRBasEPS As Decimal
    Private CYRDilEPS As Decimal
    Private PYRDilEPS As Decimal

    ''' <summary>
    ''' intRICount is filled by retrieveRI and drRightIssue by prepareSharesRecords. intRICount is
    ''' also passed to ADMarketPrice, and RankingString and the profit rewrite test it against 0.
    ''' </summary>
    Public drRightIssue() As DataRow
    Public intRICount As Integer

    Private CYRLastRevisedId As Integer = 0
    Private PYRLastRevisedId As Integer = 0

    ''' <summary>
    ''' Report builders that main starts with CreateDt_ReportData. objBasSharesDataTable collects
    ''' the basic share lines and objDilSharesDataTable the diluted ones. objSharesDataTable
    ''' receives each section's table in turn, and objEPSDataTable collects the EPS lines.
    ''' </summary>
    Private objEPSDataTable As New BuildDataTable
    Private objSharesDataTable As New BuildDataTable
    Private objBasSharesDataTable As New BuildDataTable
    Private objDilSharesDataTable As New BuildDataTable

    ''' <summary>
    ''' objPnL is created by preparePnLRecordsPreAntiDilution and objclsFMP by prepareSharesRecords.
    ''' Each call to those methods replaces the previous instance.
    ''' </summary>
    Private objPnL As clsPnL
    Private objclsFMP As clsFullMarketPrice

    ''' <summary>
    ''' Period-day loaders built in main from the start and end dates. ObjDaysPRY is only created in
    ''' a two-period report, so on a fresh instance it stays Nothing for a single period. Because
    ''' the field is assigned before LoadPeriodData runs, a failed load still leaves the field
    ''' referring to the new object.
    ''' </summary>
    Public ObjDaysCRY As Days
    Public ObjDaysPRY As Days

    ''' <summary>
    ''' Properties without an As clause are Object and convert on assignment to the typed field. A
    ''' value that cannot convert throws in the setter.
    ''' </summary>
    Property CurrentYearStartDate()
        Get
            Return CRStartDate
        End Get
        Set(ByVal Value)
            ' The Object value is converted to Date on assignment. A string is parsed using the
            ' current culture settings, and an unparsable one throws here rather than later in
            ' main.
            CRStartDate = Value
        End Set
    End Property

    Property CurrentYearEndDate()
        Get
            Return CREndDate
        End Get
        Set(ByVal Value)
            CREndDate = Value
        End Set
    End Property

    Property CurrentYearReportDate()
        Get
            Return CRReportDate
        End Get
        Set(ByVal Value)
            CRReportDate = Value
        End Set
    End Property

    Property CurrentYearId()
        Get
            Return CRYearId
        End Get
        Set(ByVal Value)
            CRYearId = Value
        End Set
    End Property

    Property CurrentYearDesc()
        Get
            Return CRYearDesc
        End Get
        Set(ByVal Value)
            CRYearDesc = Value
        End Set
    End Property

    Property CurrentYearTaxRate()
        Get
            Return CRTaxRate
        End Get
        Set(ByVal Value)
            CRTaxRate = Value
        End Set
    End Property

    Property CorrespondYearTaxRate()
        Get
            Return PRTaxRate
        End Get
        Set(ByVal Value)
            PRTaxRate = Value
        End Set
    End Property

    Property CorrespondYearStartDate()
        Get
            Return PRStartDate
        End Get
        Set(ByVal Value)
            PRStartDate = Value
        End Set
    End Property

    Property CorrespondYearEndDate()
        Get
            Return PREndDate
        End Get
        Set(ByVal Value)
            PREndDate = Value
        End Set
    End Property

    Property CorrespondYearReportDate()
        Get
            Return PRReportDate
        End Get
        Set(ByVal Value)
            PRReportDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Leave this at 0 for a one-period report. Any non-zero value makes main load comparative days
    ''' and build two-period tables, so the comparative dates and description must then be set as
    ''' well.
    ''' </summary>
    Property CorrespondYearId()
        Get
            Return PRYearId
        End Get
        Set(ByVal Value)
            PRYearId = Value
        End Set
    End Property

    Property CorrespondYearDesc()
        Get
            Return PRYearDesc
        End Get
        Set(ByVal Value)
            PRYearDesc = Value
        End Set
    End Property

    Property MarketPriceRecordType()
        Get
            Return MktPriceRecType
        End Get
        Set(ByVal Value)
            MktPriceRecType = Value
        End Set
    End Property

    Property PnLRecordType()
        Get
            Return PnLRecType
        End Get
        Set(ByVal Value)
            PnLRecType = Value
        End Set
    End Property

    Property MarketPriceCalculateMethod()
        Get
            Return intMrkPriceCalMethod
        End Get
        Set(ByVal value)
            intMrkPriceCalMethod = value
        End Set
    End Property

    Property RIImpactOnConvertibleSecurities()
        Get
            Return intRIConvSecurities
        End Get
        Set(ByVal value)
            intRIConvSecurities = value
        End Set
    End Property

    ''' <summary>
    ''' In this class only 1 versus any other value matters, and only while intRICount is non-zero.
    ''' A value of 1 keeps the plain lookups and labels, while any other value uses the RISub and
    ''' period-date matching.
    ''' </summary>
    Property RISplitOnPeriod()
        Get
            Return intRISplitPeriod
        End Get
        Set(ByVal value)
            intRISplitPeriod = value
        End Set
    End Property

    ''' <summary>
    ''' Stays 0 until main runs, then holds 1 or 2.
    ''' </summary>
    ReadOnly Property YearsInReport()
        Get
            Return YrInRpt
        End Get
    End Property

    Property CurrentYearToDateID()
        Get
            Return CRYearToDateId
        End Get
        Set(ByVal Value)
            CRYearToDateId = Value
        End Set
    End Property

    Property CorrespondYearToDateID()
        Get
            Return PRYearToDateId
        End Get
        Set(ByVal Value)
            PRYearToDateId = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the untyped properties above, these four are declared As Integer, so any conversion
    ''' of the assigned value happens at the caller's side.
    ''' </summary>
    Property CurrentYearQuarterId() As Integer
        Get
            Return CRQuarterId
        End Get
        Set(ByVal value As Integer)
            CRQuarterId = value
        End Set
    End Property

    Property CorrespondYearQuarterId() As Integer
        Get
            Return PRQuarterId
        End Get
        Set(ByVal value As Integer)
            PRQuarterId = value
        End Set
    End Property

    Property CurrentYearMonthId() As Integer
        Get
            Return CRMonthId
        End Get
        Set(ByVal value As Integer)
            CRMonthId = value
        End Set
    End Property

    Property CorrespondYearMonthId() As Integer
        Get
            Return PRMonthId
        End Get
        Set(ByVal value As Integer)
            PRMonthId = value
        End Set
    End Property

    ''' <summary>
    ''' Holds clsPnL's figure until preparePnLRecordsPostAntiDilution replaces it with the
    ''' recomputed subtotal.
    ''' </summary>
    ReadOnly Property CurrentYearConOperPnL()
        Get
            Return CRNetPnLConBas
        End Get
    End Property

    ''' <summary>
    ''' Returns the running basic share total. The total is complete only after prepareSharesRecords
    ''' has added every component; before that it holds a partial sum or 0.
    ''' </summary>
    ReadOnly Property CurrentYearSharesTotal()
        Get
            Return CYRSharesBasAmt
        End Get
    End Property

    ReadOnly Property CorrespondYearConOperPnL()
        Get
            Return PRNetPnLConBas
        End Get
    End Property

    ReadOnly Property CorrespondYearSharesTotal()
        Get
            Return PYRSharesBasAmt
        End Get
    End Property

    Property ReportMode()
        Get
            Return RptMode
        End Get
        Set(ByVal Value)
            RptMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts OrdShare rows of TypeOfShareID 8 issued on or before the current report date. A
    ''' non-zero count switches the profit rewrite and the ranking labels to their rights-issue
    ''' paths. The same count applies to the comparative period. The date is placed between #
    ''' delimiters, so formatDate must yield a form the database reads as a date literal.
    ''' </summary>
    Private Sub retrieveRI()
        Dim strSql As String = "SELECT COUNT(ID) FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate <= #" & formatDate(CurrentYearReportDate) & "#"
        ' The count is passed on to AntiDilutedReport and ADMarketPrice. Elsewhere in this class
        ' it is only compared with 0.
        intRICount = SelectInt32FromDB(strSql)
    End Sub

    ''' <summary>
    ''' clsPnL is given this instance, so the period properties must be set before this runs. The
    ''' profit figures copied here are later replaced by preparePnLRecordsPostAntiDilution.
    ''' </summary>
    Sub preparePnLRecordsPreAntiDilution()
        ' clsPnL runs before any step that reads profit. The post step needs dtProfit, and
        ' prepareAntiDilutionRecords passes objPnL to clsAntiDilution.
        objPnL = New clsPnL(Me)

        objPnL.main()

        With objPnL
            ' dtProfit refers to the table returned here. Its adjustment, subtotal and total rows
            ' are edited later in preparePnLRecordsPostAntiDilution, so the figures copied on the
            ' next lines are provisional.
            dtProfit = .DataTablePnL
            CRNetPnLConBas = .CurrentYearNetPnLConOPBasic
            CRNetPnLConDil = .CurrentYearNetPnLConOPDiluted
            PRNetPnLConBas = .CorrespondYearNetPnLConOPBasic
            PRNetPnLConDil = .CorrespondYearNetPnLConOPDiluted
            CRNetPnLBas = .CurrentYearNetPnLBasic
            CRNetPnLDil = .CurrentYearNetPnLDiluted
            PRNetPnLBas = .CorrespondYearNetPnLBasic
            PRNetPnLDil = .CorrespondYearNetPnLDiluted
        End With
    End Sub

    ''' <summary>
    ''' Builds the basic share section. objclsFMP must stay alive after this method, because
    ''' prepareAntiDilutionRecords passes it to clsAntiDilution.
    ''' </summary>
    Sub prepareSharesRecords()
        ' clsFullMarketPrice also receives this instance. main sets YrInRpt before calling this
        ' step, so YearsInReport already reads 1 or 2 when clsFullMarketPrice runs.
        objclsFMP = New clsFullMarketPrice(Me)
        objclsFMP.main()

        dtFMP = objclsFMP.FMPDataTable

        ' Each section row passes a description, a current figure, a comparative figure, three
        ' empty cells and a row kind of "Title", "Total" or blank. In a one-period report the
        ' comparative cell is left empty.
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("", CurrentYearDesc, CorrespondYearDesc, "", "", "", "Title")
        Else
            objBasSharesDataTable.AddDtReportRow("", CurrentYearDesc, "", "", "", "", "Title")
        End If

        If YearsInReport > 1 Then
            ' The first line is the base holding of ordinary shares. Each later line adds one
            ' adjustment to the same two running totals, and the same pattern of detail table, row
            ' and += repeats for every component.
            objBasSharesDataTable.AddDtReportRow("Ordinary shares issued at full market price", formatInteger(objclsFMP.CYROrdShareTotal), formatInteger(objclsFMP.PYROrdShareTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Ordinary shares issued at full market price", formatInteger(objclsFMP.CYROrdShareTotal), "", "", "", "", "")
        End If
        ' Every component is added with +=, so a reduction such as a buy back only lowers the
        ' total if its figure is negative. For example, 1,000,000 + 100,000 bonus - 20,000 buy
        ' back gives 1,080,000.
        CYRSharesBasAmt += objclsFMP.CYROrdShareTotal
        PYRSharesBasAmt += objclsFMP.PYROrdShareTotal

        dtShareBuyBackResult = objclsFMP.ShareBuyBackDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Share buy back / resale of treasury shares", formatInteger(objclsFMP.CYRShareBuyBackBasTotal), formatInteger(objclsFMP.PYRShareBuyBackBasTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Share buy back / resale of treasury shares", formatInteger(objclsFMP.CYRShareBuyBackBasTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRShareBuyBackBasTotal
        PYRSharesBasAmt += objclsFMP.PYRShareBuyBackBasTotal

        dtBonusResult = objclsFMP.BonusDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Bonus issue", formatInteger(objclsFMP.CYRBonusTotal), formatInteger(objclsFMP.PYRBonusTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Bonus issue", formatInteger(objclsFMP.CYRBonusTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRBonusTotal
        PYRSharesBasAmt += objclsFMP.PYRBonusTotal


        dtRightsResult = objclsFMP.RightsDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Rights issue", formatInteger(objclsFMP.CYRRightTotal), formatInteger(objclsFMP.PYRRightTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Rights issue", formatInteger(objclsFMP.CYRRightTotal), "", "", "", "", "")
        End If
        ' The rows from drCumRightExRight are passed to every AntiDilutedReport call.
        drRightIssue = objclsFMP.drCumRightExRight
        CYRSharesBasAmt += objclsFMP.CYRRightTotal
        PYRSharesBasAmt += objclsFMP.PYRRightTotal

        dtShareSplitResult = objclsFMP.ShareSplitDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Share split", formatInteger(objclsFMP.CYRShareSplitTotal), formatInteger(objclsFMP.PYRShareSplitTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Share split", formatInteger(objclsFMP.CYRShareSplitTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRShareSplitTotal
        PYRSharesBasAmt += objclsFMP.PYRShareSplitTotal

        dtRShareSplitResult = objclsFMP.RShareSplitDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Reverse share split", formatInteger(objclsFMP.CYRRShareSplitTotal), formatInteger(objclsFMP.PYRRShareSplitTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Reverse share split", formatInteger(objclsFMP.CYRRShareSplitTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRRShareSplitTotal
        PYRSharesBasAmt += objclsFMP.PYRRShareSplitTotal

        dtBizAcq = objclsFMP.BizAcqDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Shares issued for biz combination", formatInteger(objclsFMP.CYRBizAcqTotal), formatInteger(objclsFMP.PYRBizAcqTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Shares issued for biz combination", formatInteger(objclsFMP.CYRBizAcqTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRBizAcqTotal
        PYRSharesBasAmt += objclsFMP.PYRBizAcqTotal

        dtP2OrdResult = objclsFMP.P2OrdDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Conversion of preference share to ordinary share ", formatInteger(objclsFMP.CYRPS2OrdBasTotal), formatInteger(objclsFMP.PYRPS2OrdBasTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Conversion of preference share to ordinary share ", formatInteger(objclsFMP.CYRPS2OrdBasTotal), "", "", "", "", "")
        End If
        ' The conversion and exercise lines use the basic totals from clsFullMarketPrice. The
        ' diluted side later starts from this basic sum and adds only the securities that passed
        ' the anti-dilution test.
        CYRSharesBasAmt += objclsFMP.CYRPS2OrdBasTotal
        PYRSharesBasAmt += objclsFMP.PYRPS2OrdBasTotal

        dtLS2OrdResult = objclsFMP.LS2OrdDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Conversion of loan stock to ordinary share ", formatInteger(objclsFMP.CYRLS2OrdBasTotal), formatInteger(objclsFMP.PYRLS2OrdBasTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Conversion of loan stock to ordinary share ", formatInteger(objclsFMP.CYRLS2OrdBasTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRLS2OrdBasTotal
        PYRSharesBasAmt += objclsFMP.PYRLS2OrdBasTotal

        dtOP2OrdResult = objclsFMP.OP2OrdDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Exercise of options to ordinary share ", formatInteger(objclsFMP.CYROP2OrdBasTotal), formatInteger(objclsFMP.PYROP2OrdBasTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Exercise of options to ordinary share ", formatInteger(objclsFMP.CYROP2OrdBasTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYROP2OrdBasTotal
        PYRSharesBasAmt += objclsFMP.PYROP2OrdBasTotal

        dtWR2OrdResult = objclsFMP.WR2OrdDataTable
        If YearsInReport > 1 Then
            objBasSharesDataTable.AddDtReportRow("Exercise of warrant to ordinary share ", formatInteger(objclsFMP.CYRWR2OrdBasTotal), formatInteger(objclsFMP.PYRWR2OrdBasTotal), "", "", "", "")
        Else
            objBasSharesDataTable.AddDtReportRow("Exercise of warrant to ordinary share ", formatInteger(objclsFMP.CYRWR2OrdBasTotal), "", "", "", "", "")
        End If
        CYRSharesBasAmt += objclsFMP.CYRWR2OrdBasTotal
        PYRSharesBasAmt += objclsFMP.PYRWR2OrdBasTotal

        If YearsInReport > 1 Then
            ' The total row shows the sum of every line above it. For example, 1,000,000 base
            ' shares, a 100,000 bonus and a 50,000 rights issue, with all other lines at 0, show
            ' 1,150,000.
            objBasSharesDataTable.AddDtReportRow("Weighted average number of shares for Basic EPS", formatInteger(CYRSharesBasAmt), formatInteger(PYRSharesBasAmt), "", "", "", "Total")
        Else
            objBasSharesDataTable.AddDtReportRow("Weighted average number of shares for Basic EPS", formatInteger(CYRSharesBasAmt), "", "", "", "", "Total")
        End If

        ' Only the basic section is in dtShares at this point. preparePnLRecordsPostAntiDilution
        ' adds the diluted rows to objDilSharesDataTable and objSharesDataTable and reassigns
        ' dtShares.
        objSharesDataTable.AddDtReportRow(objBasSharesDataTable.theDataTable)
        dtShares = objSharesDataTable.theDataTable

        objBasSharesDataTable.DisposeDataTable()
        objDilSharesDataTable.DisposeDataTable()
        objSharesDataTable.DisposeDataTable()
        ' The comparative lookup runs only when there are two periods, so in a single-period
        ' report PYRLastRevisedId stays 0.
        CYRLastRevisedId = objclsFMP.findLastBSR(CRReportDate)
        If YrInRpt > 1 Then
            PYRLastRevisedId = objclsFMP.findLastBSR(PRReportDate)
        End If
    End Sub

    ''' <summary>
    ''' Runs clsAntiDilution over objPnL and objclsFMP and turns its result into the eight pass/fail
    ''' tables. When clsAntiDilution returns rows, each table comes from AntiDilutedReport with the
    ''' class's three TransType codes and the formatted period end dates. When it returns none, each
    ''' table gets a title row and a zero Total row per period, so the later report layout stays
    ''' complete.
    ''' </summary>
    Sub prepareAntiDilutionRecords()
        Dim intCntr As Integer
        ' objRow is only an alias for objADDataTable and is used by the placeholder branch alone.
        Dim objRow As BuildDataTable

        ' Declared as Object, so main and AntiDilutionResult are bound at run time. A renamed
        ' member fails only when these lines execute.
        Dim objclsAntiDilution As Object = New clsAntiDilution(Me, objclsFMP, objPnL)
        Dim objADDataTable As New BuildDataTable
        objclsAntiDilution.main()
        ' dtAntiDilution is also read by the post step, the ranking and the market price sections.
        ' An empty table there selects their placeholder paths.
        dtAntiDilution = objclsAntiDilution.AntiDilutionResult

        ' With no anti-dilution rows, the eight tables get placeholder sections with zero totals
        ' so the report still has every section.
        If dtAntiDilution.Rows.Count > 0 Then

            ' The two calls in each pair differ only in their last argument: the formatted
            ' comparative end date in a two-period report, and an empty string otherwise.
            If YrInRpt > 1 Then
                ' Each security class passes three TransType codes. ADRanking treats the first (9,
                ' 11, 15, 16) as a balance row and the other two as conversion rows. The Pass and
                ' Fail calls differ only in which outcome they report.
                dtPFPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "preference shares", "Pass", 9, 10, 6, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtPFPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "preference shares", "Pass", 9, 10, 6, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtPFFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "preference shares", "Fail", 9, 10, 6, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtPFFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "preference shares", "Fail", 9, 10, 6, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtLSPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "loan stock", "Pass", 11, 12, 18, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtLSPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "loan stock", "Pass", 11, 12, 18, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtLSFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "loan stock", "Fail", 11, 12, 18, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtLSFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "loan stock", "Fail", 11, 12, 18, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtOPPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "option", "Pass", 15, 13, 20, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtOPPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "option", "Pass", 15, 13, 20, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtOPFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "option", "Fail", 15, 13, 20, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtOPFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "option", "Fail", 15, 13, 20, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtWRPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "warrant", "Pass", 16, 14, 21, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtWRPSAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "warrant", "Pass", 16, 14, 21, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If

            If YrInRpt > 1 Then
                dtWRFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "warrant", "Fail", 16, 14, 21, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, formatDate(PREndDate))
            Else
                dtWRFLAd = clsPrepareReportAntidilution.AntiDilutedReport(YrInRpt, dtAntiDilution, drRightIssue, "warrant", "Fail", 16, 14, 21, formatDate(CREndDate), intRICount, intRISplitPeriod, intRIConvSecurities, "")
            End If
        Else
            ' With two periods, the first pass builds one-period tables and the second pass
            ' overwrites them with two-period tables. The final tables always cover every period
            ' in the report.
            For intCntr = 1 To YrInRpt
                ' On the first pass each table gets one title row for the current end date and a
                ' Total row whose "0" sits in the third column.
                If intCntr = 1 Then
                    objRow = objADDataTable
                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtPFPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtPFFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtLSPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtLSFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtOPPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtOPFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtWRPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtWRFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()
                    ' Clearing objRow only drops the alias. The next pass reassigns it from
                    ' objADDataTable, which the method still holds.
                    objRow = Nothing
                Else
                    objRow = objADDataTable
                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    ' The comparative section repeats the same title text with the formatted
                    ' comparative end date, followed by its own zero Total row.
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtPFPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()


                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of preference shares for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtPFFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()


                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtLSPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of loan stock for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtLSFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtOPPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()


                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of option for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtOPFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtWRPSAd = objRow.theDataTable
                    objRow.DisposeDataTable()

                    objRow.CreateDt_ReportData()
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    objRow.AddDtReportRow("Assumed conversion of warrant for the period ended " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRow.AddDtReportRow("Total", "", "0", "", "", "", "Total")
                    dtWRFLAd = objRow.theDataTable
                    objRow.DisposeDataTable()
                    objRow = Nothing
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the diluted cells of the security adjustment rows from the anti-dilution outcome,
    ''' then recomputes the continuing and total profit rows and builds the diluted share section.
    ''' It needs dtProfit, dtAntiDilution and the basic share totals, so it must run after
    ''' prepareAntiDilutionRecords.
    ''' </summary>
    Sub preparePnLRecordsPostAntiDilution()
        Dim strType, strSelection As String
        Dim decResult, decPNLBas, decPNLDil, decPNLBasPYR, decPNLDilPYR, decAMRPYR As Decimal
        Dim drPnL() As DataRow
        Dim intCntr, intSLoop, intStartCntr, intEndCntr, intCRRIRow As Integer

        ' The four accumulators are zeroed here and again before the total loop, because the same
        ' variables serve both the subtotal and the total sums.
        decPNLBas = 0 : decPNLDil = 0 : decPNLBasPYR = 0 : decPNLDilPYR = 0
        ' Rows with text in colExtra1 are the per-security adjustment rows. Their diluted cells
        ' are rewritten below from the anti-dilution outcome before any subtotal is taken.
        drPnL = dtProfit.Select("colExtra1 <> ''")
        If drPnL.Length > 0 Then
            ' Each adjustment row is visited once per period. Each visit rewrites at most that
            ' period's diluted cell, and basic cells are never changed here.
            For intStartCntr = 0 To drPnL.Length - 1
                For intCntr = 1 To YrInRpt
                    ' With no rights issue, and with RISplitPeriod = 1, the plain lookup is used.
                    ' Both branches do exactly the same thing. Only split periods under a rights
                    ' issue match on RISub and period dates.
                    If intRICount = 0 Then
                        ' Period 1 reads and writes the current-year columns, and period 2 below
                        ' uses the comparative columns in the same way.
                        If intCntr = 1 Then
                            ' colExtra1 must hold a two-character type code, one more character,
                            ' then a "|"-separated id list from index 3. A shorter value makes
                            ' Substring or the CInt in ADEffectOnEarning throw. For example, a
                            ' value starting "PF" with "3|17" from index 3 gives type PF, ShareId
                            ' 3 and TransId 17.
                            If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                ' For a preference row the diluted cell is rebuilt from the basic
                                ' cell. Other types rebuild it from their own diluted cell.
                                If Not drPnL(intStartCntr)("colCYrBas") = "" Then
                                    ' For example, a PF row whose basic cell holds 12000 gets
                                    ' formatInteger(12000) in its diluted cell when its
                                    ' anti-dilution row failed for the current period, and
                                    ' formatInteger(0) otherwise.
                                    drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 1, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrBas")))
                                End If
                            Else
                                ' An empty diluted cell is left empty. ADEffectOnEarning is only
                                ' called for cells that already hold a figure.
                                If Not drPnL(intStartCntr)("colCYrDil") = "" Then
                                    drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 1, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrDil")))
                                End If
                            End If
                        ElseIf intCntr = 2 Then
                            If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                If Not drPnL(intStartCntr)("colPYrBas") = "" Then
                                    drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 2, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrBas")))
                                End If
                            Else
                                If Not drPnL(intStartCntr)("colPYrDil") = "" Then
                                    drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 2, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrDil")))
                                End If
                            End If
                        End If
                    Else
                        If intRISplitPeriod = 1 Then
                            If intCntr = 1 Then
                                If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                    If Not drPnL(intStartCntr)("colCYrBas") = "" Then
                                        drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 1, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrBas")))
                                    End If
                                Else
                                    If Not drPnL(intStartCntr)("colCYrDil") = "" Then
                                        drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 1, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrDil")))
                                    End If
                                End If
                            ElseIf intCntr = 2 Then
                                If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                    If Not drPnL(intStartCntr)("colPYrBas") = "" Then
                                        drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 2, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrBas")))
                                    End If
                                Else
                                    If Not drPnL(intStartCntr)("colPYrDil") = "" Then
                                        drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarning(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 2, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrDil")))
                                    End If
                                End If
                            End If
                        Else
                            ' In the rights-issue split case, colExtra2, colExtra3 and colExtra4
                            ' supply RISub, period start and period end for the lookup. They must
                            ' be present on every adjustment row that reaches this branch.
                            If intCntr = 1 Then
                                If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                    If Not drPnL(intStartCntr)("colCYrBas") = "" Then
                                        ' The three extra columns are passed as stored.
                                        ' ADEffectOnEarningWithRI splices them into its filter
                                        ' text, so their stored format decides whether that filter
                                        ' parses.
                                        drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarningWithRI(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), intCntr, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrBas"), drPnL(intStartCntr)("colExtra2"), drPnL(intStartCntr)("colExtra3"), drPnL(intStartCntr)("colExtra4")))
                                    End If
                                Else
                                    If Not drPnL(intStartCntr)("colCYrDil") = "" Then
                                        drPnL(intStartCntr)("colCYrDil") = formatInteger(ADEffectOnEarningWithRI(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), intCntr, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colCYrDil"), drPnL(intStartCntr)("colExtra2"), drPnL(intStartCntr)("colExtra3"), drPnL(intStartCntr)("colExtra4")))
                                    End If
                                End If
                            ElseIf intCntr = 2 Then
                                If drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2) = "PF" Then
                                    If Not drPnL(intStartCntr)("colPYrBas") = "" Then
                                        drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarningWithRI(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), 2, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrBas"), drPnL(intStartCntr)("colExtra2"), drPnL(intStartCntr)("colExtra3"), drPnL(intStartCntr)("colExtra4")))
                                    End If
                                Else
                                    If Not drPnL(intStartCntr)("colPYrDil") = "" Then
                                        drPnL(intStartCntr)("colPYrDil") = formatInteger(ADEffectOnEarningWithRI(drPnL(intStartCntr)("colExtra1").ToString.Substring(3), intCntr, drPnL(intStartCntr)("colExtra1").ToString.Substring(0, 2), drPnL(intStartCntr)("colPYrDil"), drPnL(intStartCntr)("colExtra2"), drPnL(intStartCntr)("colExtra3"), drPnL(intStartCntr)("colExtra4")))
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
        ' Summing starts at index 2, so the first two rows of dtProfit are never part of the
        ' continuing-operations subtotal.
        For intSLoop = 2 To dtProfit.Rows.Count - 1
            ' The label must match the row text exactly. If no row carries it, nothing is written,
            ' the loop reaches the end and intCRRIRow stays 0, so the total loop below then starts
            ' from row 0.
            If dtProfit.Rows(intSLoop)("colReportDesc") <> "Net profit/(loss) per EPS calculation - continuing operation" Then
                ' An empty cell counts as 0. Any other text must convert with CDec, or the
                ' exception ends main's shared Try and the later steps are skipped.
                If dtProfit.Rows(intSLoop)("colCYrBas") = "" Then
                    decPNLBas += 0
                Else
                    decPNLBas += CDec(dtProfit.Rows(intSLoop)("colCYrBas"))
                End If

                If dtProfit.Rows(intSLoop)("colCYrDil") = "" Then
                    decPNLDil += 0
                Else
                    decPNLDil += CDec(dtProfit.Rows(intSLoop)("colCYrDil"))
                End If

                ' Comparative columns are summed only in a two-period report, so decPNLBasPYR and
                ' decPNLDilPYR stay 0 otherwise.
                If YrInRpt > 1 Then
                    If dtProfit.Rows(intSLoop)("colPYrBas") = "" Then
                        decPNLBasPYR += 0
                    Else
                        decPNLBasPYR += CDec(dtProfit.Rows(intSLoop)("colPYrBas"))
                    End If

                    If dtProfit.Rows(intSLoop)("colPYrDil") = "" Then
                        decPNLDilPYR += 0
                    Else
                        decPNLDilPYR += CDec(dtProfit.Rows(intSLoop)("colPYrDil"))
                    End If
                End If
            Else
                ' The subtotal row's index is kept so the total loop starts on it and counts the
                ' subtotal once instead of re-adding the rows above it.
                intCRRIRow = intSLoop
                ' The subtotal replaces whatever the row held. For example, rows of 600000 and
                ' -100000 above it write formatDecimal(500000, 2) into the basic cell.
                dtProfit.Rows(intSLoop)("colCYrBas") = formatDecimal(decPNLBas, 2)
                dtProfit.Rows(intSLoop)("colCYrDil") = formatDecimal(decPNLDil, 2)
                If YrInRpt > 1 Then
                    dtProfit.Rows(intSLoop)("colPYrBas") = formatDecimal(decPNLBasPYR, 2)
                    dtProfit.Rows(intSLoop)("colPYrDil") = formatDecimal(decPNLDilPYR, 2)
                End If
                ' Exit For stops at the first row that carries the label, so the rows below it are
                ' left for the total loop.
                Exit For
            End If
        Next
        ' These replace the continuing-operations figures taken from clsPnL with the recomputed
        ' subtotals. In a single-period report the comparative fields become 0.
        CRNetPnLConBas = decPNLBas
        PRNetPnLConBas = decPNLBasPYR
        CRNetPnLConDil = decPNLDil
        PRNetPnLConDil = decPNLDilPYR

        decPNLBas = 0 : decPNLDil = 0 : decPNLBasPYR = 0 : decPNLDilPYR = 0
        ' The total is the continuing subtotal plus every row after it, up to the total row. For
        ' example, a subtotal of 500,000 and a discontinued row of -80,000 give a total of
        ' 420,000.
        For intEndCntr = intCRRIRow To dtProfit.Rows.Count - 1
            ' If no row carries this label, nothing is written and the sums run to the last row.
            ' The recomputed sums are still stored in the profit fields below.
            If dtProfit.Rows(intEndCntr)("colReportDesc") <> "Net profit/(loss) per EPS calculation - Total" Then
                If dtProfit.Rows(intEndCntr)("colCYrBas") = "" Then
                    decPNLBas += 0
                Else
                    decPNLBas += CDec(dtProfit.Rows(intEndCntr)("colCYrBas"))
                End If

                If dtProfit.Rows(intEndCntr)("colCYrDil") = "" Then
                    decPNLDil += 0
                Else
                    decPNLDil += CDec(dtProfit.Rows(intEndCntr)("colCYrDil"))
                End If

                If YrInRpt > 1 Then
                    If dtProfit.Rows(intEndCntr)("colPYrBas") = "" Then
                        decPNLBasPYR += 0
                    Else
                        decPNLBasPYR += CDec(dtProfit.Rows(intEndCntr)("colPYrBas"))
                    End If

                    If dtProfit.Rows(intEndCntr)("colPYrDil") = "" Then
                        decPNLDilPYR += 0
                    Else
                        decPNLDilPYR += CDec(dtProfit.Rows(intEndCntr)("colPYrDil"))
                    End If
                End If
            Else
                intCRRIRow = intEndCntr
                dtProfit.Rows(intEndCntr)("colCYrBas") = formatDecimal(decPNLBas, 2)
                dtProfit.Rows(intEndCntr)("colCYrDil") = formatDecimal(decPNLDil, 2)
                If YrInRpt > 1 Then
                    dtProfit.Rows(intEndCntr)("colPYrBas") = formatDecimal(decPNLBasPYR, 2)
                    dtProfit.Rows(intEndCntr)("colPYrDil") = formatDecimal(decPNLDilPYR, 2)
                End If
                Exit For
            End If
        Next

        ' The EPS section reads these recomputed totals, not the clsPnL figures copied in
        ' preparePnLRecordsPreAntiDilution.
        CRNetPnLBas = decPNLBas
        PRNetPnLBas = decPNLBasPYR
        CRNetPnLDil = decPNLDil
        PRNetPnLDil = decPNLDilPYR

        ' Diluted shares start from the basic weighted total. Only securities that passed the
        ' anti-dilution test are added below.
        CYRSharesDilAmt += CYRSharesBasAmt
        PYRSharesDilAmt += PYRSharesBasAmt

        ' With no anti-dilution rows, each security class still gets a zero row so the diluted
        ' section has the same lines in every report.
        If dtAntiDilution.Rows.Count = 0 Then
            ' The zero rows reuse the four class labels from the non-empty branch. A comparative
            ' zero appears only in a two-period report.
            If YrInRpt > 1 Then
                strType = "Assumed conversion of preference shares"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), formatInteger(0), "", "", "", "")
                strType = "Assumed conversion of loan stock"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), formatInteger(0), "", "", "", "")
                strType = "Assumed conversion of option"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), formatInteger(0), "", "", "", "")
                strType = "Assumed conversion of warrant"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), formatInteger(0), "", "", "", "")
                ' Adding zero leaves the diluted totals equal to the basic totals in this case.
                decResult = 0 : decAMRPYR = 0
                CYRSharesDilAmt += decResult
                PYRSharesDilAmt += decAMRPYR
            Else
                strType = "Assumed conversion of preference shares"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), "", "", "", "", "")
                strType = "Assumed conversion of loan stock"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), "", "", "", "", "")
                strType = "Assumed conversion of option"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), "", "", "", "", "")
                strType = "Assumed conversion of warrant"
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(0), "", "", "", "", "")
                decResult = 0 : decAMRPYR = 0
                CYRSharesDilAmt += decResult
                PYRSharesDilAmt += decAMRPYR
            End If
        Else
            strType = "Assumed conversion of preference shares"
            ' The TransType sets here (preference 9/10/6, loan stock 18/11/12, option 15/13/20,
            ' warrant 16/14/21) must stay the same as those passed to AntiDilutedReport and those
            ' tested in ADRanking.
            strSelection = "CRADResult = 'Pass' and (TransType = 9 or TransType = 10 or TransType = 6)"
            decResult = 0
            ' Select is used here only to count matches. The sum itself comes from Compute over
            ' the same filter.
            drPnL = dtAntiDilution.Select(strSelection)
            If drPnL.Length > 0 Then
                ' Compute("Sum(...)") returns DBNull when no row matches, and that cannot be
                ' stored in a Decimal. The Select count is checked first so an empty match leaves
                ' 0.
                decResult = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
            End If
            If YrInRpt > 1 Then
                ' The comparative period is judged on its own PRADResult, so a security can pass
                ' in one period and fail in the other.
                strSelection = "PRADResult = 'Pass' and (TransType = 9 or TransType = 10 or TransType = 6)"
                decAMRPYR = 0
                drPnL = dtAntiDilution.Select(strSelection)
                If drPnL.Length > 0 Then
                    decAMRPYR = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
                End If
            End If
            ' In a single-period report decAMRPYR is never assigned here and stays 0. For example,
            ' a basic total of 1,000,000 plus 50,000 passing preference shares and 20,000 passing
            ' options gives 1,070,000.
            CYRSharesDilAmt += decResult
            PYRSharesDilAmt += decAMRPYR
            ' YearsInReport returns the same value as YrInRpt, read through the property, and
            ' decides whether the row gets a comparative cell.
            If YearsInReport = 1 Then
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), "", "", "", "", "")
            Else
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), formatInteger(decAMRPYR), "", "", "", "")
            End If

            ' Each remaining class repeats the preference pattern: zero the sum, count matches,
            ' Compute only when there are any, add to both diluted totals and write one row.
            strType = "Assumed conversion of loan stock"
            strSelection = "CRADResult = 'Pass' and (TransType = 18 or TransType = 11 or TransType = 12)"
            decResult = 0
            drPnL = dtAntiDilution.Select(strSelection)
            If drPnL.Length > 0 Then
                decResult = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
            End If
            If YrInRpt > 1 Then
                strSelection = "PRADResult = 'Pass' and (TransType = 18 or TransType = 11 or TransType = 12)"
                decAMRPYR = 0
                drPnL = dtAntiDilution.Select(strSelection)
                If drPnL.Length > 0 Then
                    decAMRPYR = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
                End If
            End If
            CYRSharesDilAmt += decResult
            PYRSharesDilAmt += decAMRPYR
            If YearsInReport = 1 Then
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), "", "", "", "", "")
            Else
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), formatInteger(decAMRPYR), "", "", "", "")
            End If

            strType = "Assumed conversion of option"
            strSelection = "CRADResult = 'Pass' and (TransType = 15 or TransType = 13 or TransType = 20)"
            decResult = 0
            drPnL = dtAntiDilution.Select(strSelection)
            If drPnL.Length > 0 Then
                decResult = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
            End If
            If YrInRpt > 1 Then
                strSelection = "PRADResult = 'Pass' and (TransType = 15 or TransType = 13 or TransType = 20)"
                decAMRPYR = 0
                drPnL = dtAntiDilution.Select(strSelection)
                If drPnL.Length > 0 Then
                    decAMRPYR = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
                End If
            End If
            CYRSharesDilAmt += decResult
            PYRSharesDilAmt += decAMRPYR
            If YearsInReport = 1 Then
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), "", "", "", "", "")
            Else
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), formatInteger(decAMRPYR), "", "", "", "")
            End If

            strType = "Assumed conversion of warrant"
            strSelection = "CRADResult = 'Pass' and (TransType = 16 or TransType = 14 or TransType = 21)"
            decResult = 0
            drPnL = dtAntiDilution.Select(strSelection)
            If drPnL.Length > 0 Then
                decResult = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
            End If
            If YrInRpt > 1 Then
                strSelection = "PRADResult = 'Pass' and (TransType = 16 or TransType = 14 or TransType = 21)"
                decAMRPYR = 0
                drPnL = dtAntiDilution.Select(strSelection)
                If drPnL.Length > 0 Then
                    decAMRPYR = dtAntiDilution.Compute("Sum(ShareAmount)", strSelection)
                End If
            End If
            CYRSharesDilAmt += decResult
            PYRSharesDilAmt += decAMRPYR
            If YearsInReport = 1 Then
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), "", "", "", "", "")
            Else
                objDilSharesDataTable.AddDtReportRow(strType, formatInteger(decResult), formatInteger(decAMRPYR), "", "", "", "")
            End If

        End If

        ' The diluted total row closes the section. With no passing securities in a period, it
        ' shows the same figure as that period's basic total.
        If YrInRpt > 1 Then
            objDilSharesDataTable.AddDtReportRow("Weighted average number of shares for Diluted EPS", formatInteger(CYRSharesDilAmt), formatInteger(PYRSharesDilAmt), "", "", "", "Total")
        Else
            objDilSharesDataTable.AddDtReportRow("Weighted average number of shares for Diluted EPS", formatInteger(CYRSharesDilAmt), "", "", "", "", "Total")
        End If
        ' The diluted share totals, not EPS values, are saved here. prepareEPSReportRecords
        ' reloads them after zeroing its own counters.
        decCrDilutedEPS = CYRSharesDilAmt
        decCoDilutedEPS = PYRSharesDilAmt

        ' dtShares is reassigned so it holds the basic section followed by the diluted section.
        objSharesDataTable.AddDtReportRow(objDilSharesDataTable.theDataTable)
        dtShares = objSharesDataTable.theDataTable
    End Sub

    ''' <summary>
    ''' The YrInRpt parameter hides the field of the same name and is the period index: 1 reads
    ''' CRADResult and 2 reads PRADResult. Any other value leaves strSubRow empty and the filter
    ''' cannot be parsed. The result is either the original value or 0.
    ''' </summary>
    Private Function ADEffectOnEarning(ByVal strShareID As String, ByVal YrInRpt As Integer, ByVal ShareType As String, ByVal decOriginalValue As Decimal)
        Dim strSubRow, strSelection As String
        Dim drADPnL() As DataRow
        Dim decResult As Decimal
        Dim Share As String()

        strSubRow = ""
        If YrInRpt = 1 Then
            strSubRow = "CRADResult"
        ElseIf YrInRpt = 2 Then
            strSubRow = "PRADResult"
        End If
        ' Trim and Split on "|" turn the id text into an array, and only its first and last
        ' elements are used. For example, "3|9|17" gives ShareId 3 and TransId 17 and ignores 9.
        Share = Split(Trim(strShareID), "|")
        ' A preference row keeps its amount only when the matching anti-dilution row failed. A
        ' loan stock row keeps its amount only when it passed. Any other type code returns 0. With
        ' no anti-dilution rows at all, every such row returns 0.
        If ShareType = "PF" Then
            ' ShareId comes from the first id and TransId from the last. With a single id, the
            ' same number is used for both.
            If CInt(Share(0)) = CInt(Share(Share.Length - 1)) Then
                ' For the text "5" alone, the period-1 filter reads TransId = 5 AND ShareId = 5
                ' AND CRADResult = 'Fail'.
                strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail'"
            Else
                strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail'"
            End If
            ' The loan stock branch below has no such check, because Select on an empty table
            ' simply returns no rows.
            If dtAntiDilution.Rows.Count > 0 Then
                drADPnL = dtAntiDilution.Select(strSelection)
                If drADPnL.Length > 0 Then
                    decResult = decOriginalValue
                Else
                    decResult = 0
                End If
            Else
                decResult = 0
            End If
        ElseIf ShareType = "LS" Then
            If CInt(Share(0)) = CInt(Share(Share.Length - 1)) Then
                strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass'"
            Else
                strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass'"
            End If
            drADPnL = dtAntiDilution.Select(strSelection)
            If drADPnL.Length > 0 Then
                decResult = decOriginalValue
            Else
                decResult = 0
            End If
        End If
        ' The function has no As clause, so the Decimal is returned as Object and the caller's
        ' formatInteger converts it.
        Return decResult
    End Function

    ''' <summary>
    ''' Same lookup as ADEffectOnEarning, but it also matches RISub and, when both period strings
    ''' are non-empty, the exact split period. Here every type other than PF follows the loan stock
    ''' rule of keeping the value on Pass.
    ''' </summary>
    Private Function ADEffectOnEarningWithRI(ByVal strShareID As String, ByVal intYrInRpt As Integer, ByVal strShareType As String, ByVal decOriginalValue As Decimal, ByVal strRISub As String, ByVal strPeriodStart As String, ByVal strPeriodEnd As String)
        Dim strSubRow, strSelection As String
        Dim drADPnL() As DataRow
        Dim decResult As Decimal
        Dim Share As String()

        ' Here any index other than 1 selects PRADResult, so strSubRow is never empty in this
        ' function.
        If intYrInRpt = 1 Then
            strSubRow = "CRADResult"
        Else
            strSubRow = "PRADResult"
        End If

        Share = Split(Trim(strShareID), "|")
        If strShareType = "PF" Then
            If CInt(Share(0)) = CInt(Share(Share.Length - 1)) Then
                ' For example, a PF row "3|17" in period 2 with RISub 1 and both dates present
                ' gives TransId = 17 AND ShareId = 3 AND PRADResult = 'Fail' AND RISub = 1,
                ' followed by the PeriodStart and PeriodEnd clauses.
                If strPeriodStart <> "" And strPeriodEnd <> "" Then
                    ' strRISub is placed in the filter without quotes, so it must be a value the
                    ' filter parser accepts as a literal for RISub. An empty value makes the
                    ' expression invalid. The period strings are placed between # and must be in a
                    ' form the DataColumn expression parser reads as a date.
                    strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail' AND RISub = " & strRISub & " AND PeriodStart = #" & strPeriodStart & "# AND PeriodEnd = #" & strPeriodEnd & "#"
                Else
                    strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail' AND RISub = " & strRISub & ""
                End If
            Else
                If strPeriodStart <> "" And strPeriodEnd <> "" Then
                    strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail' AND RISub = " & strRISub & " AND PeriodStart = #" & strPeriodStart & "# AND PeriodEnd = #" & strPeriodEnd & "#"
                Else
                    strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Fail' AND RISub = " & strRISub
                End If
            End If
            ' As in ADEffectOnEarning, a matching Fail row keeps the original value, while no
            ' match or an empty table gives 0.
            If dtAntiDilution.Rows.Count > 0 Then
                drADPnL = dtAntiDilution.Select(strSelection)
                If drADPnL.Length > 0 Then
                    decResult = decOriginalValue
                Else
                    decResult = 0
                End If
            Else
                decResult = 0
            End If
        Else
            If CInt(Share(0)) = CInt(Share(Share.Length - 1)) Then
                If strPeriodStart <> "" And strPeriodEnd <> "" Then
                    strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass' AND RISub = " & strRISub & " AND PeriodStart = #" & strPeriodStart & "# AND PeriodEnd = #" & strPeriodEnd & "#"
                Else
                    strSelection = "TransId = " & CInt(Share(0)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass' AND RISub = " & strRISub
                End If
            Else
                If strPeriodStart <> "" And strPeriodEnd <> "" Then
                    strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass' AND RISub = " & strRISub & " AND PeriodStart = #" & strPeriodStart & "# AND PeriodEnd = #" & strPeriodEnd & "#"
                Else
                    strSelection = "TransId = " & CInt(Share(Share.Length - 1)) & " AND ShareId = " & CInt(Share(0)) & " AND " & strSubRow & " = 'Pass' AND RISub = " & strRISub
                End If
            End If
            ' There is no empty-table check in this branch. An empty dtAntiDilution simply yields
            ' no match and 0.
            drADPnL = dtAntiDilution.Select(strSelection)
            If drADPnL.Length > 0 Then
                decResult = decOriginalValue
            Else
                decResult = 0
            End If
        End If
        Return decResult
    End Function

    ''' <summary>
    ''' Builds the Basic and Diluted EPS sections from the profit fields and share totals set by the
    ''' earlier steps. Each EPS figure is the matching profit divided by the weighted share total,
    ''' formatted to four places. A zero share total is shown as zero for that period only. The
    ''' total and continuing lines share one share total per basis, and the diluted side reloads the
    ''' saved diluted total into its counters.
    ''' </summary>
    Sub prepareEPSReportRecords()

        Dim strType As String = ""

        ' In the two-period layout the current figure goes in column 2 and the comparative in
        ' column 3. The single-period branch below leaves column 2 empty and puts the current
        ' figure in column 3, unlike the shares table.
        If YrInRpt > 1 Then
            ' Title row: column 2 holds the current period description and column 3 the
            ' comparative one.
            objEPSDataTable.AddDtReportRow("Basic EPS", CRYearDesc, PRYearDesc, "", "", "", "Title")

            strType = "Profit/(loss) attributable to ordinary shareholders - Total"
            ' Profit is shown through formatInteger, but the EPS line below divides the
            ' unformatted Decimal field.
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CRNetPnLBas), formatInteger(PRNetPnLBas), "", "", "", "")
            strType = "Weighted average number of ordinary shares outstanding"
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CYRSharesBasAmt), formatInteger(PYRSharesBasAmt), "", "", "", "")
            strType = "Basic earning per share (Total)"
            ' A zero share total is shown as 0.0000 instead of dividing, since Decimal division by
            ' zero throws. For example, 420,000 / 1,000,000 shows as 0.4200.
            If CYRSharesBasAmt = 0 Then
                If PYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    ' Each period is tested separately, so a zero current total still lets the
                    ' comparative EPS be computed. For example, 0 current shares and a comparative
                    ' 300,000 / 600,000 show 0.0000 and 0.5000.
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(PRNetPnLBas / PYRSharesBasAmt, 4), "", "", "", "Total")
                End If
            Else
                If PYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLBas / CYRSharesBasAmt, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLBas / CYRSharesBasAmt, 4), formatDecimal(PRNetPnLBas / PYRSharesBasAmt, 4), "", "", "", "Total")
                End If
            End If

            strType = "Profit/(loss) attributable to ordinary shareholders - Continuing Operations"
            ' Continuing-operation profit is divided by the same basic share total as the total
            ' profit.
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CRNetPnLConBas), formatInteger(PRNetPnLConBas), "", "", "", "")
            strType = "Weighted average number of ordinary shares outstanding"
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CYRSharesBasAmt), formatInteger(PYRSharesBasAmt), "", "", "", "")
            strType = "Basic earning per share (Continuing Operations)"
            If CYRSharesBasAmt = 0 Then
                If PYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(PRNetPnLConBas / PYRSharesBasAmt, 4), "", "", "", "Total")
                End If
            Else
                If PYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLConBas / CYRSharesBasAmt, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLConBas / CYRSharesBasAmt, 4), formatDecimal(PRNetPnLConBas / PYRSharesBasAmt, 4), "", "", "", "Total")
                End If
            End If

            'Dil EPS Record
            CYRSharesDilAmt = 0 : PYRSharesDilAmt = 0

            ' The diluted title row carries no period headings; its columns follow the basic
            ' section's title above.
            objEPSDataTable.AddDtReportRow("Diluted EPS", "", "", "", "", "", "Title")

            strType = "Adjusted profit/(loss) attributable to ordinary shareholders - Total"
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CRNetPnLDil), formatInteger(PRNetPnLDil), "", "", "", "")
            ' The counters were just zeroed, so this section shows exactly the diluted total saved
            ' at the end of preparePnLRecordsPostAntiDilution. For example, 420,000 / 1,070,000
            ' shows as 0.3925.
            CYRSharesDilAmt += decCrDilutedEPS
            PYRSharesDilAmt += decCoDilutedEPS
            strType = "Weighted average number of ordinary shares for Diluted EPS"
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CYRSharesDilAmt), formatInteger(PYRSharesDilAmt), "", "", "", "")
            strType = "Diluted earnings per share (Total)"
            If CYRSharesDilAmt = 0 Then
                If PYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(PRNetPnLDil / PYRSharesDilAmt, 4), "", "", "", "Total")
                End If
            Else
                If PYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLDil / CYRSharesDilAmt, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLDil / CYRSharesDilAmt, 4), formatDecimal(PRNetPnLDil / PYRSharesDilAmt, 4), "", "", "", "Total")
                End If
            End If

            strType = "Adjusted profit/(loss) attributable to ordinary shareholders - Continuing Operations"
            ' Diluted continuing profit is paired with the same diluted share total as the diluted
            ' total line.
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CRNetPnLConDil), formatInteger(PRNetPnLConDil), "", "", "", "")
            strType = "Weighted average number of ordinary shares for Diluted EPS"
            objEPSDataTable.AddDtReportRow(strType, formatInteger(CYRSharesDilAmt), formatInteger(PYRSharesDilAmt), "", "", "", "")
            strType = "Diluted earnings per share (Continuing Operations)"
            If CYRSharesDilAmt = 0 Then
                If PYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(0, 4), formatDecimal(PRNetPnLConDil / PYRSharesDilAmt, 4), "", "", "", "Total")
                End If
            Else
                If PYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLConDil / CYRSharesDilAmt, 4), formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, formatDecimal(CRNetPnLConDil / CYRSharesDilAmt, 4), formatDecimal(PRNetPnLConDil / PYRSharesDilAmt, 4), "", "", "", "Total")
                End If
            End If
        Else
            'Basic EPS
            If YrInRpt = 1 Then
                objEPSDataTable.AddDtReportRow("Basic EPS", "", CRYearDesc, "", "", "", "Title")
                strType = "Profit/(loss) attributable to ordinary shareholders - Total"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CRNetPnLBas), "", "", "", "")
                strType = "Weighted average number of ordinary shares outstanding"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CYRSharesBasAmt), "", "", "", "")
                strType = "Basic earning per share (Total)"

                If CYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(CRNetPnLBas / CYRSharesBasAmt, 4), "", "", "", "Total")
                End If


                strType = "Profit/(loss) attributable to ordinary shareholders - Continuing Operations"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CRNetPnLConBas), "", "", "", "")
                strType = "Weighted average number of ordinary shares outstanding"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CYRSharesBasAmt), "", "", "", "")
                strType = "Basic earning per share (Continuing Operations)"
                If CYRSharesBasAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(CRNetPnLConBas / CYRSharesBasAmt, 4), "", "", "", "Total")
                End If

                'Dil EPS Record
                CYRSharesDilAmt = 0
                ' Only the current counter is reset in this layout, because no comparative column
                ' is shown.
                objEPSDataTable.AddDtReportRow("Diluted EPS", "", "", "", "", "", "Title")
                strType = "Adjusted profit/(loss) attributable to ordinary shareholders - Total"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CRNetPnLDil), "", "", "", "")
                ' Without a prior run of preparePnLRecordsPostAntiDilution, decCrDilutedEPS is 0
                ' and both diluted EPS lines fall back to 0.0000.
                CYRSharesDilAmt += decCrDilutedEPS
                strType = "Weighted average number of ordinary shares for Diluted EPS"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CYRSharesDilAmt), "", "", "", "")
                strType = "Diluted earnings per share (Total)"
                If CYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(CRNetPnLDil / CYRSharesDilAmt, 4), "", "", "", "Total")
                End If

                strType = "Adjusted profit/(loss) attributable to ordinary shareholders - Continuing Operations"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CRNetPnLConDil), "", "", "", "")
                strType = "Weighted average number of ordinary shares for Diluted EPS"
                objEPSDataTable.AddDtReportRow(strType, "", formatInteger(CYRSharesDilAmt), "", "", "", "")
                strType = "Diluted earnings per share (Continuing Operations)"
                If CYRSharesDilAmt = 0 Then
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(0, 4), "", "", "", "Total")
                Else
                    objEPSDataTable.AddDtReportRow(strType, "", formatDecimal(CRNetPnLConDil / CYRSharesDilAmt, 4), "", "", "", "Total")
                End If
            End If
        End If

        dtEPS = objEPSDataTable.theDataTable
        objEPSDataTable.DisposeDataTable()
    End Sub

    ''' <summary>
    ''' The ranking table always has a section per period. A lone "-" row stands in when nothing
    ''' qualifies.
    ''' </summary>
    Private Sub prepareRankRecords()
        Dim drRank() As DataRow
        Dim intCntr As Integer
        Dim objRankDataTable As New BuildDataTable

        ' The builder is local, so each call builds a fresh ranking table.
        objRankDataTable.CreateDt_ReportData()
        If dtAntiDilution.Rows.Count > 0 Then
            objRankDataTable.AddDtReportRow("Earnings, on per ordinary share basis, for the following potential ordinary shares:", "", "", "", "", "", "Title")
            ' Each period gets a heading with its end date and a column header row, followed by
            ' either the ranked lines or a lone "-" row.
            For intCntr = 1 To YrInRpt
                If intCntr = 1 Then
                    objRankDataTable.AddDtReportRow("For the period ended on " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("Type of Subcategory Securities", "Earning on per ordinary shares", "Ranking No", "", "", "", "Title")
                    ' Only securities with days in the current period are ranked, in ascending
                    ' CREPSRanking order. The comparative period uses PRYdays and PREPSRanking in
                    ' the same way.
                    drRank = dtAntiDilution.Select("CRYdays > 0", "CREPSRanking")
                    If drRank.Length > 0 Then
                        ' ADRanking returns a table of label, EPS and rank rows, which is appended
                        ' after the headers. If none of the selected rows has a listed TransType,
                        ' it adds no lines and no "-" row either.
                        objRankDataTable.AddDtReportRow(ADRanking(drRank, intCntr))
                    Else
                        objRankDataTable.AddDtReportRow("-", "-", "-", "", "", "", "")
                    End If
                End If
                If intCntr = 2 Then
                    objRankDataTable.AddDtReportRow("For the period ended on " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("Type of Subcategory Securities", "Earning on per ordinary shares", "Ranking No", "", "", "", "Title")
                    ' PREPSRanking orders the comparative list, so the two periods can list the
                    ' same securities in a different order.
                    drRank = dtAntiDilution.Select("PRYdays > 0", "PREPSRanking")
                    If drRank.Length > 0 Then
                        objRankDataTable.AddDtReportRow(ADRanking(drRank, intCntr))
                    Else
                        objRankDataTable.AddDtReportRow("-", "-", "-", "", "", "", "")
                    End If
                End If
            Next
        Else
            ' With no anti-dilution rows the same headings are written, each followed by the "-"
            ' row.
            objRankDataTable.AddDtReportRow("Earnings, on per ordinary share basis, for the following potential ordinary shares:", "", "", "", "", "", "Title")
            For intCntr = 1 To YrInRpt
                If intCntr = 1 Then
                    objRankDataTable.AddDtReportRow("For the period ended on " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("Type of Subcategory Securities", "Earning on per ordinary shares", "Ranking No", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("-", "-", "-", "", "", "", "")
                End If
                If intCntr = 2 Then
                    objRankDataTable.AddDtReportRow("For the period ended on " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("Type of Subcategory Securities", "Earning on per ordinary shares", "Ranking No", "", "", "", "Title")
                    objRankDataTable.AddDtReportRow("-", "-", "-", "", "", "", "")
                End If
            Next
        End If

        dtRank = objRankDataTable.theDataTable
        objRankDataTable.DisposeDataTable()
        objRankDataTable = Nothing
    End Sub


    ''' <summary>
    ''' intYear chooses which ranking column is shown. Rows whose TransType is outside the listed
    ''' codes produce no line. EPS is shown to 6 decimal places.
    ''' </summary>
    Private Function ADRanking(ByVal dr() As DataRow, ByVal intYear As Short) As DataTable
        Dim intCntr As Integer
        Dim objclass As New BuildDataTable
        Dim dtTemp As New DataTable

        objclass.CreateDt_ReportData()
        For intCntr = 0 To dr.Length - 1
            ' Balance codes 9, 11, 15 and 16 get a "Balance" label, and conversion codes 6, 10,
            ' 12, 13, 14, 18, 20 and 21 get a "Convert" label. These are the codes the four
            ' classes pass to AntiDilutedReport.
            If dr(intCntr)("TransType") = 9 Or dr(intCntr)("TransType") = 11 Or dr(intCntr)("TransType") = 15 Or dr(intCntr)("TransType") = 16 Then
                If intYear = 1 Then
                    ' Both periods show the same EPS column. Only the ranking column changes with
                    ' intYear.
                    objclass.AddDtReportRow(RankingString("Balance", dr, intCntr), formatDecimal(dr(intCntr)("EPS"), 6), dr(intCntr)("CREPSRanking"), "", "", "", "")
                Else
                    objclass.AddDtReportRow(RankingString("Balance", dr, intCntr), formatDecimal(dr(intCntr)("EPS"), 6), dr(intCntr)("PREPSRanking"), "", "", "", "")
                End If
            ElseIf dr(intCntr)("TransType") = 6 Or dr(intCntr)("TransType") = 10 Or dr(intCntr)("TransType") = 12 Or dr(intCntr)("TransType") = 13 Or dr(intCntr)("TransType") = 14 Or dr(intCntr)("TransType") = 18 Or dr(intCntr)("TransType") = 20 Or dr(intCntr)("TransType") = 21 Then
                If intYear = 1 Then
                    objclass.AddDtReportRow(RankingString("Convert", dr, intCntr), formatDecimal(dr(intCntr)("EPS"), 6), dr(intCntr)("CREPSRanking"), "", "", "", "")
                Else
                    objclass.AddDtReportRow(RankingString("Convert", dr, intCntr), formatDecimal(dr(intCntr)("EPS"), 6), dr(intCntr)("PREPSRanking"), "", "", "", "")
                End If
            End If
        Next
        ' The rows are taken from the local builder before it is cleared and released.
        dtTemp = objclass.theDataTable
        objclass.DisposeDataTable()
        objclass = Nothing
        Return (dtTemp)
    End Function

    ''' <summary>
    ''' Chooses the RankingStringSub arguments for one anti-dilution row. Without a rights issue, or
    ''' with RISplitPeriod = 1, the label has no date range. Otherwise a row with period dates gets
    ''' the range suffix. Conversion labels also carry a transaction date. A strType other than
    ''' "Balance" or "Convert" returns an empty string.
    ''' </summary>
    Private Function RankingString(ByVal strType As String, ByVal dr() As DataRow, ByVal intRow As Integer) As String

        Dim strResult As String = ""
        Select Case strType
            Case "Balance"
                If intRICount = 0 Then
                    ' The share issue date always goes through formatDate. The start and end
                    ' arguments stay empty because blnSplit is False.
                    strResult = RankingStringSub("balance", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), "", "", "")
                Else
                    If intRISplitPeriod = 1 Then
                        strResult = RankingStringSub("balance", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), "", "", "")
                    Else
                        ' A split-period row with no period dates is labelled like an unsplit row,
                        ' without a date range.
                        If dr(intRow)("PeriodStart") = "" And dr(intRow)("PeriodEnd") = "" Then
                            strResult = RankingStringSub("balance", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), "", "", "")
                        Else
                            strResult = RankingStringSub("balance", True, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), "", dr(intRow)("PeriodStart"), dr(intRow)("PeriodEnd"))
                        End If
                    End If
                End If
            Case "Convert"
                If intRICount = 0 Then
                    ' Outside the split-period path the conversion date comes from TransDate
                    ' rather than ActualTransDate.
                    strResult = RankingStringSub("conversion", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), formatDate(dr(intRow)("TransDate")), "", "")
                Else
                    If intRISplitPeriod = 1 Then
                        strResult = RankingStringSub("conversion", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), formatDate(dr(intRow)("TransDate")), "", "")
                    Else
                        If dr(intRow)("PeriodStart") = "" And dr(intRow)("PeriodEnd") = "" Then
                            ' In the split-period branch ActualTransDate is passed as stored. The
                            ' other branches pass TransDate through formatDate.
                            strResult = RankingStringSub("conversion", False, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), dr(intRow)("ActualTransDate"), "", "")
                        Else
                            strResult = RankingStringSub("conversion", True, dr(intRow)("Balance"), dr(intRow)("ShareCategory"), formatDate(dr(intRow)("ShareIssueDate")), dr(intRow)("ActualTransDate"), dr(intRow)("PeriodStart"), dr(intRow)("PeriodEnd"))
                        End If
                    End If
                End If
        End Select
        Return (strResult)
    End Function

    ''' <summary>
    ''' Builds the ranking label. "balance" describes the shares held; "conversion" also gives the
    ''' actual conversion date. A "[from ... to ...]" range is appended only when blnSplit is True.
    ''' </summary>
    Private Function RankingStringSub(ByRef strType As String, ByRef blnSplit As Boolean, ByRef decBalance As Decimal, ByRef strSub As String, ByRef strDate As String, Optional ByRef strTransDate As String = "", Optional ByRef strStart As String = "", Optional ByRef strEnd As String = "") As String
        ' None of the ByRef parameters is assigned in this function, so the callers' values stay
        ' as they were.
        Dim strResult As String = ""
        Select Case strType
            Case "balance"
                ' For example, a balance of 50000 and category X give "Assumed conversion of "
                ' followed by formatInteger(50000), then " for X shares issued on " and the date
                ' text.
                strResult = "Assumed conversion of " & formatInteger(decBalance) & " for " & strSub & " shares issued on " & strDate
                If blnSplit Then strResult &= " [from " & strStart & " to " & strEnd & "]"
            Case "conversion"
                strResult = "Assumed conversion of " & formatInteger(decBalance) & " for " & strSub & " shares issued on " & strDate & " for pre-conversion period (Actual conversion on " & strTransDate & ")"
                If blnSplit Then strResult &= " [from " & strStart & " to " & strEnd & "]"
        End Select
        Return (strResult)
    End Function

    ''' <summary>
    ''' With no anti-dilution rows, option and warrant sections are filled with 0 for each period.
    ''' Otherwise the whole table comes from ADMarketPrice and objAvrMrkPrice is not used.
    ''' </summary>
    Private Sub prepareAverageMarketPriceRecords()
        Dim intCntr As Integer
        Dim objAvrMrkPrice As New BuildDataTable

        ' The builder is started even when ADMarketPrice supplies the table, and it is released at
        ' the end in either case.
        objAvrMrkPrice.CreateDt_ReportData()
        If dtAntiDilution.Rows.Count > 0 Then
            If YrInRpt > 1 Then
                ' ADMarketPrice gets the formatted comparative end date in a two-period report and
                ' an empty string otherwise, as the AntiDilutedReport calls do.
                dtAvrMrkPrice = clsPrepareReportAntidilution.ADMarketPrice(YrInRpt, dtAntiDilution, intRICount, intRISplitPeriod, formatDate(CREndDate), formatDate(PREndDate))
            Else
                dtAvrMrkPrice = clsPrepareReportAntidilution.ADMarketPrice(YrInRpt, dtAntiDilution, intRICount, intRISplitPeriod, formatDate(CREndDate), "")
            End If
        Else
            For intCntr = 1 To YrInRpt
                If intCntr = 1 Then
                    objAvrMrkPrice.AddDtReportRow("Average market price for the period ended on " & formatDate(CREndDate), "", "", "", "", "", "Title")
                    objAvrMrkPrice.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    ' Each placeholder value row leaves the description blank and puts "0" in
                    ' column 2.
                    objAvrMrkPrice.AddDtReportRow("", "0", "", "", "", "", "")
                    objAvrMrkPrice.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    objAvrMrkPrice.AddDtReportRow("", "0", "", "", "", "", "")
                Else
                    objAvrMrkPrice.AddDtReportRow("Average market price for the period ended on " & formatDate(PREndDate), "", "", "", "", "", "Title")
                    objAvrMrkPrice.AddDtReportRow("Option", "", "", "", "", "", "Title")
                    objAvrMrkPrice.AddDtReportRow("", "0", "", "", "", "", "")
                    objAvrMrkPrice.AddDtReportRow("Warrant", "", "", "", "", "", "Title")
                    objAvrMrkPrice.AddDtReportRow("", "0", "", "", "", "", "")
                End If
            Next
            dtAvrMrkPrice = objAvrMrkPrice.theDataTable
            objAvrMrkPrice.DisposeDataTable()
        End If
        objAvrMrkPrice = Nothing
    End Sub

    ''' <summary>
    ''' Entry point; run it once per instance, after the period properties are set. The steps are
    ''' order-dependent. retrieveRI sets intRICount, which the later steps read. The
    ''' pre-anti-dilution step creates objPnL and prepareSharesRecords creates objclsFMP, and
    ''' clsAntiDilution is built from both. The post step needs dtAntiDilution and the basic share
    ''' total. prepareEPSReportRecords divides by decCrDilutedEPS, which only the post step sets.
    ''' </summary>
    Sub main()
        ' A CorrespondYearId of 0 means there is no comparative period, so the report has one
        ' period and every "> 1" branch below is skipped.
        If PRYearId = 0 Then
            YrInRpt = 1
            ' In the single-period case a failure to load the period days shows its message, and
            ' the report steps below still run.
            Try
                ' Only the current period's days are loaded in this branch; ObjDaysPRY is not
                ' touched.
                ObjDaysCRY = New Days()
                ObjDaysCRY.ReportStartDate = CRStartDate
                ObjDaysCRY.ReportEndDate = CREndDate
                ObjDaysCRY.LoadPeriodData()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            ' Each period's days load in its own Try, so a failure for the current period does not
            ' stop the comparative load.
            YrInRpt = 2
            Try
                ObjDaysCRY = New Days()
                ObjDaysCRY.ReportStartDate = CRStartDate
                ObjDaysCRY.ReportEndDate = CREndDate
                ObjDaysCRY.LoadPeriodData()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                ObjDaysPRY = New Days()
                ObjDaysPRY.ReportStartDate = PRStartDate
                ObjDaysPRY.ReportEndDate = PREndDate
                ObjDaysPRY.LoadPeriodData()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        ' All steps share one Try. An exception shows its message and skips every later step, so
        ' the tables those steps would fill keep whatever they held before.
        Try
            ' The four builders start new tables here, before any step adds rows.
            ' prepareRankRecords and prepareAverageMarketPriceRecords use their own local builders
            ' instead.
            objSharesDataTable.CreateDt_ReportData()
            objBasSharesDataTable.CreateDt_ReportData()
            objDilSharesDataTable.CreateDt_ReportData()
            objEPSDataTable.CreateDt_ReportData()
            retrieveRI()
            preparePnLRecordsPreAntiDilution()
            prepareSharesRecords()
            prepareAntiDilutionRecords()
            preparePnLRecordsPostAntiDilution()
            prepareEPSReportRecords()
            prepareRankRecords()
            prepareAverageMarketPriceRecords()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
