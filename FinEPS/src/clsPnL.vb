' Builds the profit-or-loss part of an EPS report as a DataTable, with basic and diluted figures
' for the current period and, when YearsInReport exceeds 1, the corresponding period. main runs a
' fixed sequence: load profit rows, total continuing profit, apply preference dividends and loan
' stock amounts, apply user adjustments, then add discontinued profit. Each step writes rows into
' the shared objDataTable builder, keeps them as a section table and adds to running totals. main
' then stacks the sections into dtPnL, and every query and filter follows lRptParam's ReportMode,
' PnLRecordType and YearsInReport.
Option Explicit On

Public Class clsPnL
    ''' <summary>
    ''' Holds the query text built by loadPnL; LoadExpensesWhenConvOrRedeem declares its own local
    ''' sqlStr, which hides this field inside that function.
    ''' </summary>
    Private sqlStr As String
    ''' <summary>
    ''' Has two roles in turn: loadPnL fills it with the raw OperationProfitOrLoss rows that
    ''' FindPnLTotal sums, and the end of main replaces it with the finished report table.
    ''' DataTablePnL therefore returns the report only after main has completed; before loadPnL it
    ''' is Nothing, and in between it holds the raw rows.
    ''' </summary>
    Private dtPnL As DataTable
    Private CRPnLConAmt As Decimal    ' store current year continuing operation pnl
    Private CRPnLDisConAmt As Decimal   ' store current year discontinued operation pnl
    Private PRPnLConAmt As Decimal   ' store corres year continuing operation pnl
    Private PRPnLDisConAmt As Decimal   ' store corres year discontinued operation pnl
    ''' <summary>
    ''' The instance created here is replaced in the constructor by the caller's clsPrepareReport,
    ''' so every period id, mode and year count read below comes from that caller-supplied object.
    ''' </summary>
    Dim lRptParam As New clsPrepareReport
    ''' <summary>
    ''' One report-row builder reused for every section: each section calls BuildDataTable, adds
    ''' rows, takes theDataTable and then calls DisposeDataTable. Every section in this class takes
    ''' theDataTable before DisposeDataTable, and sections are built strictly one after another.
    ''' </summary>
    Dim objDataTable As New clsBuildDataTable

    ''' <summary>
    ''' Running totals of net profit for continuing operation, basic and diluted, for the current
    ''' (CR) and corresponding (PR) period. They start at zero with the instance and are only added
    ''' to: CalculatePnL adds the profit, CalculateExpenses adds negated preference dividends to
    ''' basic and loan stock amounts to diluted, and CalculateUserAdjustment adds adjustments. Being
    ''' Public, they are reachable from the clsPnlCalculateExpensesWithRI instance that main is
    ''' handed this object. Nothing resets them, so a second call to main on one instance adds on
    ''' top of the first run.
    ''' </summary>
    Public CRNetPnLConBas As Decimal
    Public CRNetPnLConDil As Decimal
    Public PRNetPnLConBas As Decimal
    Public PRNetPnLConDil As Decimal
    ''' <summary>
    ''' Overall totals, assigned only by CalculateNetProfitDConOperation as the continuing totals
    ''' plus the discontinued amount. They stay zero until that method runs and are read through the
    ''' four typed NetPnL properties.
    ''' </summary>
    Private CRNetPnLBas As Decimal
    Private CRNetPnLDil As Decimal
    Private PRNetPnLBas As Decimal
    Private PRNetPnLDil As Decimal

    ''' <summary>
    ''' Section tables, each filled by one step of main and appended to the report in this order:
    ''' title, continuing profit, preference dividends, loan stock interest and discount, user
    ''' adjustments, and, after the continuing total row, discontinued profit.
    ''' </summary>
    Private dtProfit_title As DataTable
    Private dtProfit_netPnLCon As DataTable
    Private dtProfit_dividend As DataTable
    Private dtProfit_interest As DataTable
    Private dtProfit_pnlAdjustment As DataTable
    Private dt_Profit_netPnlDCon As DataTable
    ''' <summary>
    ''' Copy of lRptParam.intRICount taken in the constructor; main combines it with RISplitOnPeriod
    ''' to choose between CalculateExpenses and clsPnlCalculateExpensesWithRI.
    ''' </summary>
    Private intRICount As Integer

    Public ReadOnly Property CurrentYearNetPnLBasic As Decimal
        Get
            CurrentYearNetPnLBasic = CRNetPnLBas
        End Get
    End Property

    Public ReadOnly Property CurrentYearNetPnLDiluted As Decimal
        Get
            CurrentYearNetPnLDiluted = CRNetPnLDil
        End Get
    End Property

    Public ReadOnly Property CorrespondYearNetPnLBasic As Decimal
        Get
            CorrespondYearNetPnLBasic = PRNetPnLBas
        End Get
    End Property

    Public ReadOnly Property CorrespondYearNetPnLDiluted As Decimal
        Get
            CorrespondYearNetPnLDiluted = PRNetPnLDil
        End Get
    End Property

    ''' <summary>
    ''' These four ConOP properties have no As clause, so they return Object holding the Decimal
    ''' total, unlike the typed overall properties above them.
    ''' </summary>
    Public ReadOnly Property CurrentYearNetPnLConOPBasic()
        Get
            CurrentYearNetPnLConOPBasic = CRNetPnLConBas
        End Get
    End Property

    Public ReadOnly Property CurrentYearNetPnLConOPDiluted()
        Get
            CurrentYearNetPnLConOPDiluted = CRNetPnLConDil
        End Get
    End Property

    Public ReadOnly Property CorrespondYearNetPnLConOPBasic()
        Get
            CorrespondYearNetPnLConOPBasic = PRNetPnLConBas
        End Get
    End Property

    Public ReadOnly Property CorrespondYearNetPnLConOPDiluted()
        Get
            CorrespondYearNetPnLConOPDiluted = PRNetPnLConDil
        End Get
    End Property

    ''' <summary>
    ''' Declared without a type, so it returns dtPnL as Object; whether that is the raw profit rows
    ''' or the finished report depends on how far main has run.
    ''' </summary>
    Public ReadOnly Property DataTablePnL()
        Get
            DataTablePnL = dtPnL
        End Get
    End Property

    ''' <summary>
    ''' Stores the caller's report parameters and copies intRICount as an Integer value, so later
    ''' changes to lRptParam.intRICount do not alter the branch main takes. The parameter is ByRef
    ''' but is only read here.
    ''' </summary>
    Public Sub New(ByRef objPrepareReport As clsPrepareReport)
        lRptParam = objPrepareReport
        intRICount = lRptParam.intRICount
    End Sub

    ''' <summary>
    ''' Order matters: loadPnL must fill dtPnL before CalculatePnL sums it; CalculatePnL sets the
    ''' discontinued amounts that CalculateNetProfitDConOperation reads; and that last step must
    ''' follow every step that adds to the continuing totals, because it derives the overall totals
    ''' from them.
    ''' </summary>
    Public Sub main()
        objDataTable.BuildDataTable()
        ' The title section gets two header rows: period descriptions over the basic/diluted
        ' column pairs, then the column captions. With YearsInReport above 1 the corresponding
        ' period fills the third and fourth value columns; with 1 they stay blank; with 0 or less
        ' neither branch runs and the title section has no rows.
        If lRptParam.YearsInReport > 1 Then
            objDataTable.AddDtReportRow("", lRptParam.CurrentYearDesc, "", lRptParam.CorrespondYearDesc, "", "", "", "", "", "", "", "", "Title")
            objDataTable.AddDtReportRow("", "Basic EPS", "Diluted EPS", "Basic EPS", "Diluted EPS", "", "", "", "", "", "", "", "Title")
        ElseIf lRptParam.YearsInReport = 1 Then
            objDataTable.AddDtReportRow("", lRptParam.CurrentYearDesc, "", "", "", "", "", "", "", "", "", "", "Title")
            objDataTable.AddDtReportRow("", "Basic EPS", "Diluted EPS", "", "", "", "", "", "", "", "", "", "Title")
        End If

        dtProfit_title = objDataTable.theDataTable
        objDataTable.DisposeDataTable()

        loadPnL()

        ' EPS for continuing operation
        CalculatePnL()
        ' Expense rows come from CalculateExpenses when the RI count is 0 or RISplitOnPeriod is 1.
        ' Otherwise clsPnlCalculateExpensesWithRI, given this instance, produces the dividend and
        ' interest sections, read back from dtblPnLdividend and dtblPnLinterest. On that path no
        ' code in this class adjusts the totals for dividends or interest.
        If intRICount = 0 Then
            CalculateExpenses()
        Else
            If lRptParam.RISplitOnPeriod = 1 Then
                CalculateExpenses()
            Else
                Dim objPnlCalculateExpensesWithRI As New clsPnlCalculateExpensesWithRI(lRptParam, Me)
                objPnlCalculateExpensesWithRI.main()
                dtProfit_dividend = objPnlCalculateExpensesWithRI.dtblPnLdividend
                dtProfit_interest = objPnlCalculateExpensesWithRI.dtblPnLinterest
            End If
        End If

        CalculateUserAdjustment()

        CalculateNetProfitDConOperation()

        ' Add net profit for continuing operation
        objDataTable.BuildDataTable()
        ' Sections are stacked in report order. The continuing total row comes after the
        ' adjustments and before the discontinued row, and the overall total comes last. The final
        ' argument "Total" marks these summary rows, while detail rows pass an empty string and
        ' header rows pass "Title".
        objDataTable.AddDtReportRow(dtProfit_title)
        objDataTable.AddDtReportRow(dtProfit_netPnLCon)
        objDataTable.AddDtReportRow(dtProfit_dividend)
        objDataTable.AddDtReportRow(dtProfit_interest)
        objDataTable.AddDtReportRow(dtProfit_pnlAdjustment)
        ' The test here is YearsInReport = 1, so any other value, including 0, writes the
        ' corresponding columns from the PR totals. Nothing in this class raises those totals
        ' unless YearsInReport exceeds 1.
        If lRptParam.YearsInReport = 1 Then
            objDataTable.AddDtReportRow("Net profit/(loss) per EPS calculation - continuing operation", formatInteger(CRNetPnLConBas), formatInteger(CRNetPnLConDil), "", "", "", "", "", "", "", "", "", "Total")
        Else
            objDataTable.AddDtReportRow("Net profit/(loss) per EPS calculation - continuing operation", formatInteger(CRNetPnLConBas), formatInteger(CRNetPnLConDil), formatInteger(PRNetPnLConBas), formatInteger(PRNetPnLConDil), "", "", "", "", "", "", "", "Total")
        End If

        ' Add net profit for discontinued operation
        objDataTable.AddDtReportRow(dt_Profit_netPnlDCon)

        ' Add net profit/(loss) for total
        If lRptParam.YearsInReport = 1 Then
            objDataTable.AddDtReportRow("Net profit/(loss) per EPS calculation - Total", formatInteger(CRNetPnLBas), formatInteger(CRNetPnLDil), "", "", "", "", "", "", "", "", "", "Total")
        Else
            objDataTable.AddDtReportRow("Net profit/(loss) per EPS calculation - Total", formatInteger(CRNetPnLBas), formatInteger(CRNetPnLDil), formatInteger(PRNetPnLBas), formatInteger(PRNetPnLDil), "", "", "", "", "", "", "", "Total")
        End If

        dtPnL = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

    ''' <summary>
    ''' The discontinued amount is shown identically in the basic and diluted columns and is added
    ''' unchanged to both, since no dividend, interest or adjustment in this class touches it.
    ''' Example: CRNetPnLConBas 9000, CRNetPnLConDil 9400 and CRPnLDisConAmt -1500 give CRNetPnLBas
    ''' 7500 and CRNetPnLDil 7900.
    ''' </summary>
    Private Sub CalculateNetProfitDConOperation()
        'Use to find CR and PR DConpnl value
        'Use to store value for "Net profit for discontinued operation" DT row
        Dim strDesc As String = "Net profit/(loss) from discontinued operation"
        Dim CRAmt As Decimal
        Dim PRAmt As Decimal

        objDataTable.BuildDataTable()

        If lRptParam.YearsInReport = 1 Then
            ' The same field fills both current columns, and with two periods PRPnLDisConAmt fills
            ' both corresponding columns. The last argument is empty, so this is a detail row
            ' under the continuing total.
            objDataTable.AddDtReportRow(strDesc, formatInteger(CRPnLDisConAmt), formatInteger(CRPnLDisConAmt), "", "", "", "", "", "", "", "", "", "")

        Else
            objDataTable.AddDtReportRow(strDesc, formatInteger(CRPnLDisConAmt), formatInteger(CRPnLDisConAmt), formatInteger(PRPnLDisConAmt), formatInteger(PRPnLDisConAmt), "", "", "", "", "", "", "", "")

        End If


        dt_Profit_netPnlDCon = objDataTable.theDataTable
        objDataTable.DisposeDataTable()

        ' The overall totals are assigned rather than accumulated, so they reflect the continuing
        ' totals as they stand when this runs. With one period, CalculatePnL never sets
        ' PRPnLDisConAmt, so it stays zero and the PR totals equal the PR continuing totals.
        CRNetPnLBas = CRNetPnLConBas + CRPnLDisConAmt
        CRNetPnLDil = CRNetPnLConDil + CRPnLDisConAmt
        PRNetPnLBas = PRNetPnLConBas + PRPnLDisConAmt
        PRNetPnLDil = PRNetPnLConDil + PRPnLDisConAmt

    End Sub

    ''' <summary>
    ''' Loads only the OperationProfitOrLoss rows that could fall in any reported period;
    ''' FindPnLTotal later narrows them per period with drFilterString. The "YearId" members of
    ''' lRptParam carry the id the report mode counts in: a year for Yearly, a quarter for Quarterly
    ''' and a month for Monthly. In YearToDate they carry the month or quarter cap, with the year
    ''' taken from the YearToDateID members.
    ''' </summary>
    Private Sub loadPnL()
        Dim strFilterStmt As String
        Dim yearansmonth As String
        Dim recordtype As Int16
        sqlStr = ""
        strFilterStmt = ""
        Select Case lRptParam.ReportMode
            ' In YearToDate mode both record types use the same year range at load time. The month
            ' or quarter cap is left to drFilterString, and with two periods the BETWEEN also
            ' loads any years lying between the two ids.
            Case "YearToDate"
                recordtype = CShort(lRptParam.PnLRecordType)
                If recordtype = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        strFilterStmt = "YearID BETWEEN " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strFilterStmt = "YearId = " & lRptParam.CurrentYearToDateID
                    End If
                ElseIf recordtype = enuRecType.Edit Then
                    If lRptParam.YearsInReport > 1 Then
                        strFilterStmt = "YearID BETWEEN " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strFilterStmt = "YearId = " & lRptParam.CurrentYearToDateID
                    End If
                End If
            ' Yearly mode filters on YearId alone; with two periods every year id from the
            ' corresponding to the current one is loaded, and the per-period filter later keeps
            ' only the two wanted years.
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    strFilterStmt = "YearId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strFilterStmt = "YearId = " & lRptParam.CurrentYearId
                End If
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        Dim tempCurfrom As Integer
                        Dim tempCurTo As Integer
                        Dim templpRe As Integer
                        Dim tempCouTo As Integer
                        ' For Adj records a quarter is turned into month ids through PeriodMonth,
                        ' using its smallest and largest month Id as BETWEEN bounds. Example: a
                        ' quarter whose months have Ids 10, 11 and 12 becomes "MonthId BETWEEN 10
                        ' AND 12", so any month Id between the bounds is included, whichever
                        ' quarter it belongs to.
                        tempCurfrom = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempCurTo = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        templpRe = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        tempCouTo = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        strFilterStmt = "(MonthId BETWEEN " & tempCurfrom & " AND " & tempCurTo & ") OR (MonthId BETWEEN " & templpRe & " AND " & tempCouTo & ")"
                    Else
                        Dim tempQ As Integer
                        Dim tempQu As Integer
                        tempQ = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempQu = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        strFilterStmt = "MonthId BETWEEN " & tempQ & " AND " & tempQu
                    End If
                Else
                    If lRptParam.YearsInReport > 1 Then
                        ' Other record types filter on QuarterId directly. With two periods this
                        ' spans every quarter id from the corresponding to the current one,
                        ' including quarters in between, which FindPnLTotal's per-period filter
                        ' then leaves out.
                        strFilterStmt = "QuarterId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strFilterStmt = "QuarterId = " & lRptParam.CurrentYearId
                    End If
                End If
            ' Monthly mode treats the passed ids as MonthId values, with the same single-or-range
            ' shape as Yearly.
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strFilterStmt = "MonthId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strFilterStmt = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select
        ' The record type decides which rows count: Adj keeps rows with MonthId above 0 and Edit
        ' keeps rows with QuarterId above 0. A record type matching neither case leaves sqlStr
        ' empty.
        Select Case lRptParam.PnLRecordType
            Case enuRecType.Adj
                sqlStr = "SELECT " & _
                            "OperationProfitOrLoss.ID, OperationProfitOrLoss.ProfitCon, " & _
                            "OperationProfitOrLoss.ProfitDcon, OperationProfitOrLoss.YearId, " & _
                            "OperationProfitOrLoss.QuarterId, OperationProfitOrLoss.MonthId " & _
                         "FROM OperationProfitOrLoss " & _
                         "WHERE " & strFilterStmt & " AND (MonthId > 0)"
            Case enuRecType.Edit
                sqlStr = "SELECT " & _
                            "OperationProfitOrLoss.ID, OperationProfitOrLoss.ProfitCon, " & _
                            "OperationProfitOrLoss.ProfitDcon, OperationProfitOrLoss.YearId, " & _
                            "OperationProfitOrLoss.QuarterId, OperationProfitOrLoss.MonthId " & _
                         "FROM OperationProfitOrLoss " & _
                         "WHERE " & strFilterStmt & " AND (QuarterId > 0)"
        End Select
        ' The loaded table goes into dtPnL, where FindPnLTotal reads it; main later overwrites the
        ' same field with the report.
        dtPnL = dtblMain(sqlStr)
    End Sub

    ''' <summary>
    ''' Returns Sum(ProfitCon) for "CPnL" or Sum(ProfitDCon) for "DCPnL" over the dtPnL rows that
    ''' drFilterString selects for one period. theYearToDateID only matters in YearToDate mode,
    ''' where it becomes the YearID condition; calls in other modes leave it at 0. An operType
    ''' matching neither case leaves the expression empty.
    ''' </summary>
    Private Function FindPnLTotal(ByVal theYearId As Integer, _
                                  ByVal operType As String, _
                                  Optional ByVal theYearToDateID As Integer = 0) As Decimal
        Dim Total As Decimal
        Dim strFilter As String = ""
        Dim strExp As String = ""

        Select Case operType
            Case "CPnL"
                strExp = "Sum(ProfitCon)"
            Case "DCPnL"
                strExp = "Sum(ProfitDCon)"
        End Select

        strFilter = drFilterString(theYearId, theYearToDateID)

        ' When no row matches, Compute returns DBNull and CDec throws. The catch evaluates the
        ' same expression again and, on finding DBNull, sets 0, so a period with no profit rows
        ' yields zero instead of an exception.
        Try
            Total = CDec(dtPnL.Compute(strExp, strFilter))
            If Total.ToString = "" Then
                Total = 0
            End If
        Catch ex As Exception
            If IsDBNull(dtPnL.Compute(strExp, strFilter)) = True Then
                Console.WriteLine(ex.ToString)
                Total = 0
            End If
        End Try

        Return Total
    End Function

    ''' <summary>
    ''' Gets the continuing and discontinued totals for each loaded period from dtPnL and writes the
    ''' continuing row, with the same amount in the basic and diluted columns. The discontinued
    ''' amounts are only stored here, in the PnLDisConAmt fields, for
    ''' CalculateNetProfitDConOperation to use at the end of main.
    ''' </summary>
    Private Sub CalculatePnL()
        'Use to find CR and PR conpnl value
        'Use to store value for "Net profit for continuing operating" DT row
        Dim strDesc As String = "Net profit/(loss) from continuing operation"
        Dim CRAmt As Decimal
        Dim PRAmt As Decimal

        objDataTable.BuildDataTable()

        If lRptParam.YearsInReport > 1 Then
            ' In YearToDate mode a period is identified by both its cap id and its YearToDate id.
            ' In other modes the single id is enough, so the optional argument stays 0.
            If lRptParam.ReportMode = "YearToDate" Then
                CRPnLConAmt = FindPnLTotal(lRptParam.CurrentYearId, "CPnL", lRptParam.CurrentYearToDateID)
                CRPnLDisConAmt = FindPnLTotal(lRptParam.CurrentYearId, "DCPnL", lRptParam.CurrentYearToDateID)
                PRPnLConAmt = FindPnLTotal(lRptParam.CorrespondYearId, "CPnL", lRptParam.CorrespondYearToDateID)
                PRPnLDisConAmt = FindPnLTotal(lRptParam.CorrespondYearId, "DCPnL", lRptParam.CorrespondYearToDateID)
            Else
                CRPnLConAmt = FindPnLTotal(lRptParam.CurrentYearId, "CPnL")
                CRPnLDisConAmt = FindPnLTotal(lRptParam.CurrentYearId, "DCPnL")
                PRPnLConAmt = FindPnLTotal(lRptParam.CorrespondYearId, "CPnL")
                PRPnLDisConAmt = FindPnLTotal(lRptParam.CorrespondYearId, "DCPnL")
            End If

            objDataTable.AddDtReportRow(strDesc, formatInteger(CRPnLConAmt), formatInteger(CRPnLConAmt), formatInteger(PRPnLConAmt), formatInteger(PRPnLConAmt), "", "", "", "", "", "", "", "")
            ' The amounts are added to, not assigned to, the running totals. The totals are zero
            ' on a fresh instance, so after this step each equals its period's continuing profit.
            ' Example: CRPnLConAmt 12000 makes both CRNetPnLConBas and CRNetPnLConDil 12000.
            CRNetPnLConBas = CRNetPnLConBas + CRPnLConAmt
            CRNetPnLConDil = CRNetPnLConDil + CRPnLConAmt
            PRNetPnLConBas = PRNetPnLConBas + PRPnLConAmt
            PRNetPnLConDil = PRNetPnLConDil + PRPnLConAmt

        Else
            If lRptParam.ReportMode = "YearToDate" Then
                CRPnLConAmt = FindPnLTotal(lRptParam.CurrentYearId, "CPnL", lRptParam.CurrentYearToDateID)
                CRPnLDisConAmt = FindPnLTotal(lRptParam.CurrentYearId, "DCPnL", lRptParam.CurrentYearToDateID)
            Else
                CRPnLConAmt = FindPnLTotal(lRptParam.CurrentYearId, "CPnL")
                CRPnLDisConAmt = FindPnLTotal(lRptParam.CurrentYearId, "DCPnL")
            End If

            objDataTable.AddDtReportRow(strDesc, formatInteger(CRPnLConAmt), formatInteger(CRPnLConAmt), "", "", "", "", "", "", "", "", "", "")
            CRNetPnLConBas = CRNetPnLConBas + CRPnLConAmt
            CRNetPnLConDil = CRNetPnLConDil + CRPnLConAmt
            ' With one period the corresponding totals receive nothing and keep their previous
            ' value.
            PRNetPnLConBas = PRNetPnLConBas + 0
            PRNetPnLConDil = PRNetPnLConDil + 0

        End If

        dtProfit_netPnLCon = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

    ''' <summary>
    ''' Queries payment rows for the kind toFind names (PrefShareDiv, LoanStockInt or
    ''' LoanStockBond), joined to their share and sub-category so each row carries ShareId, SubCatId
    ''' and SubCatName. Unlike loadPnL, the YearToDate filter here also caps by month or quarter at
    ''' load time, using the current period's cap id for both years. Any other toFind leaves strSQL
    ''' empty.
    ''' </summary>
    Private Function loadExpenses(ByVal toFind As String) As DataTable
        Dim dtblDividend As DataTable
        Dim strSQL As String = ""
        Dim strfilter As String = ""
        Dim yearansmonth As String
        Dim recordtype As Int16

        Select Case lRptParam.ReportMode
            Case "YearToDate"
                recordtype = CShort(lRptParam.PnLRecordType)
                If recordtype = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND MonthID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "YearId = " & lRptParam.CurrentYearToDateID & " AND " & "MonthID <= " & lRptParam.CurrentYearId
                    End If
                ElseIf recordtype = enuRecType.Edit Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND QuarterID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "YearId = " & lRptParam.CurrentYearToDateID & " AND QuarterID <= " & lRptParam.CurrentYearId
                    End If
                End If
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "YearId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "YearId = " & lRptParam.CurrentYearId
                End If
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        Dim tempCurfrom As Integer
                        Dim tempCurTo As Integer
                        Dim templpRe As Integer
                        Dim tempCouTo As Integer
                        tempCurfrom = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempCurTo = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        templpRe = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        tempCouTo = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        strfilter = "((MonthId BETWEEN " & tempCurfrom & " AND " & tempCurTo & ") OR (MonthId BETWEEN " & templpRe & " AND " & tempCouTo & "))"
                    Else
                        Dim tempQ As Integer
                        Dim tempQu As Integer
                        tempQ = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempQu = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        strfilter = "MonthId BETWEEN " & tempQ & " AND " & tempQu
                    End If

                Else
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "QuarterId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "QuarterId = " & lRptParam.CurrentYearId
                    End If
                End If
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "MonthId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select

        Select Case toFind
            Case "PrefShareDiv"
                ' The period filter sits in HAVING after the grouping, so every column it names
                ' (YearId, QuarterId, MonthId) must stay in GROUP BY. DividentAmt is grouped as
                ' well, so Sum only merges payments of equal amount within one share and period.
                ' Rows without a sub-category get SubCatId 0 through iif, which adds nothing to
                ' the Sum(SubCatId) test in the calculation methods.
                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, " & _
                                       "PrefShareId  as ShareId, " & _
                                       "Name as SubCatName, " & _
                                       "iif(isNull( SubCategory.Id ), 0, SubCategory.Id) as SubCatId, " & _
                                       "YearId, " & _
                                       "QuarterId, " & _
                                       "MonthId " & _
                         "FROM (DivPaymentPSMonthly " & _
                         "LEFT JOIN PrefShare ON DivPaymentPSMonthly.PrefShareId = PrefShare.ID) " & _
                         "LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID " & _
                         "GROUP BY PrefShareId, Name,SubCategory.Id, YearId, QuarterId, MonthId,DividentAmt HAVING DividentAmt > 0 AND " & strfilter
            ' Same shape as the preference query, reading DivPaymentLSMonthly keyed by LSId. LSId
            ' is returned as ShareId so the calculation code can treat shares and loan stock
            ' alike.
            Case "LoanStockInt"
                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, " & _
                                       "LSId  as ShareId, " & _
                                       "Name as SubCatName, " & _
                                       "iif(isNull( SubCategory.Id ),0, SubCategory.Id) as SubCatId, " & _
         "YearId, QuarterId, MonthId FROM (DivPaymentLSMonthly LEFT JOIN LoanStock ON DivPaymentLSMonthly.LSId = LoanStock.ID) LEFT JOIN SubCategory " & _
        "ON LoanStock.SubCategoryID = SubCategory.ID GROUP BY LSId, Name,SubCategory.Id, YearId, QuarterId, MonthId,DividentAmt HAVING DividentAmt > 0 AND " & strfilter
            ' Reads DivPaymentDisLSMonthly; columns, grouping and filter are identical to the
            ' LoanStockInt query, so CalculateExpensesForLoanStock handles both result sets.
            Case "LoanStockBond"
                strSQL = "SELECT Sum(DividentAmt) AS PaymentAmt, " & _
                                       "LSId  as ShareId, " & _
                                       "Name as SubCatName, " & _
                                       "iif(isNull( SubCategory.Id ),0, SubCategory.Id) as SubCatId, " & _
         "YearId, QuarterId, MonthId FROM (DivPaymentDisLSMonthly LEFT JOIN LoanStock ON DivPaymentDisLSMonthly.LSId = LoanStock.ID) LEFT JOIN SubCategory " & _
        "ON LoanStock.SubCategoryID = SubCategory.ID GROUP BY LSId, Name,SubCategory.Id, YearId, QuarterId, MonthId,DividentAmt HAVING DividentAmt > 0 AND " & strfilter
        End Select

        dtblDividend = dtblMain(strSQL)
        loadExpenses = dtblDividend


    End Function

    ''' <summary>
    ''' Fetches payment details tied to conversion and redemption transactions. Each row is tagged
    ''' with a literal TransType of "Conversion" or "Redemption" and carries TransId and TransDate,
    ''' so the callers can list one line per transaction. The same strfilter is appended to both
    ''' halves of each UNION, so it has to be valid against both sets of joined tables.
    ''' </summary>
    Private Function LoadExpensesWhenConvOrRedeem(ByVal strType As String) As DataTable
        Dim dtblConvDividend As DataTable
        Dim sqlStr As String = ""
        Dim strfilter As String = ""
        Dim yearansmonth As String
        Dim recordtype As Int16

        Select Case lRptParam.ReportMode
            Case "YearToDate"
                recordtype = CShort(lRptParam.PnLRecordType)
                If recordtype = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "DivPaymentDetails.YearID BETWEEN " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND MonthID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearToDateID & " AND " & "MonthID <= " & lRptParam.CurrentYearId
                    End If
                ElseIf recordtype = enuRecType.Edit Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "DivPaymentDetails.YearID BETWEEN " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND QuarterID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearToDateID & " AND QuarterID <= " & lRptParam.CurrentYearId
                    End If
                End If
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "DivPaymentDetails.YearId BETWEEN " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearId
                End If
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        Dim tempCurfrom As Integer
                        Dim tempCurTo As Integer
                        Dim templpRe As Integer
                        Dim tempCouTo As Integer
                        tempCurfrom = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempCurTo = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        templpRe = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        tempCouTo = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        strfilter = "((MonthId BETWEEN " & tempCurfrom & " AND " & tempCurTo & ") OR (MonthId BETWEEN " & templpRe & " AND " & tempCouTo & "))"
                    Else
                        Dim tempQ As Integer
                        Dim tempQu As Integer
                        tempQ = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempQu = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        strfilter = "MonthId BETWEEN " & tempQ & " AND " & tempQu
                    End If

                Else
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "QuarterId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "QuarterId = " & lRptParam.CurrentYearId
                    End If
                End If
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "MonthId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select

        Select Case strType
            Case "PrefShareDiv"
                ' UNION without ALL removes identical rows, so two details of one transaction with
                ' the same amount, share, date and period appear once; the TransType literal keeps
                ' conversion and redemption rows apart. The INNER JOINs drop details whose
                ' transaction, share or sub-category has no match.
                sqlStr = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, YearId, QuarterId, MonthId, ""Conversion"" AS TransType " & _
                         "FROM PrefTrans INNER JOIN ((DivPaymentDetails INNER JOIN PrefShare ON DivPaymentDetails.ShareId = PrefShare.ID) " & _
                         "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefTrans.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayamentAmt > 0 AND " & strfilter
                ' The redemption half joins PrefRedemption instead of PrefTrans on
                ' DivPaymentDetails.TransId. Its filter and columns otherwise mirror the
                ' conversion half, so the two halves line up column for column.
                sqlStr = sqlStr & " UNION " & _
                         "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, " & _
                         "DivPaymentDetails.YearId, QuarterId, MonthId, ""Redemption"" AS TransType " & _
                         "FROM PrefRedemption INNER JOIN ((DivPaymentDetails INNER JOIN PrefShare ON DivPaymentDetails.ShareId = PrefShare.ID) " & _
                         "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefRedemption.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayamentAmt > 0 AND " & strfilter

            Case "LoanStockInt"
                sqlStr = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, YearId, QuarterId, MonthId, ""Conversion"" AS TransType " & _
                         "FROM LoanStockTrans INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                         "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockTrans.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayamentAmt > 0 AND " & strfilter
                sqlStr = sqlStr & " UNION " & _
                         "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, " & _
                         "DivPaymentDetails.YearId, QuarterId, MonthId, ""Redemption"" AS TransType " & _
                         "FROM LoanStockRedemption INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                         "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayamentAmt > 0 AND " & strfilter
            Case "LoanStockBond"
                ' For bond discount the amount column is PayBondDiscount, aliased as PaymentAmt
                ' and required to be above 0, so the downstream Sum(PaymentAmt) code is shared
                ' with interest.
                sqlStr = "SELECT PayBondDiscount AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, YearId, QuarterId, MonthId, ""Conversion"" AS TransType " & _
                         "FROM LoanStockTrans INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                         "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockTrans.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayBondDiscount > 0 AND " & strfilter
                sqlStr = sqlStr & " UNION " & _
                         "SELECT PayBondDiscount AS PaymentAmt, ShareId, TransId, Name, TransDate, SubCategoryID AS SubCatId, " & _
                         "DivPaymentDetails.YearId, QuarterId, MonthId, ""Redemption"" AS TransType " & _
                         "FROM LoanStockRedemption INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                         "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.ID = DivPaymentDetails.TransId " & _
                         "WHERE PayBondDiscount > 0 AND " & strfilter
        End Select

        dtblConvDividend = dtblMain(sqlStr)
        LoadExpensesWhenConvOrRedeem = dtblConvDividend
    End Function

    ''' <summary>
    ''' Builds the preference-dividend section, adjusting only the basic totals, then one loan-stock
    ''' section from the interest and bond results through CalculateExpensesForLoanStock, which
    ''' adjusts only the diluted totals. Per sub-category, the main line shows the period's
    ''' dividends negated plus the converted or redeemed amounts, and each transaction gets its own
    ''' negated line. Example: dividends of 1000 and one conversion of 200 give a line of -800 and a
    ''' conversion line of -200, lowering basic by 1000 in total.
    ''' </summary>
    Private Sub CalculateExpenses()
        'Use to CR convdividend, PR convdividend and last year total dividend (pr dividend)
        'Also add net profit for continuing operation (original) amount for each share
        'Theme alway PrefShareDiv


        Dim dblCurrentYearConvDividendAmt As Decimal
        Dim dblCorrespondYearConvDividendAmt As Decimal
        Dim dblConvDividendAmt As Decimal
        Dim dblCurrentYearDividendAmt As Decimal
        Dim dblCorrespondYearDividendAmt As Decimal
        Dim dblDividend As Decimal
        Dim intSubCatId As Integer
        Dim strToFind As String
        Dim strFilterStatement As String = ""

        Dim lvrw As DataRow
        Dim lvrwOfConvDiv As DataRow
        Dim lvrwOfConvDivCR As DataRow
        Dim lvrwOfConvDivPR As DataRow
        Dim dtblDividend As New DataTable
        Dim dtblSelectedConvDividend As New DataTable
        Dim dtblConvDividendCR As New DataTable
        Dim dtblConvDividendPR As New DataTable
        Dim lvIntVal As Integer
        Dim lvrows() As DataRow
        Dim lvDataColCol As DataColumnCollection
        Dim lvIntValDivCR As Integer
        Dim lvrowsDivCR() As DataRow
        Dim lvDataColColCR As DataColumnCollection
        Dim lvIntValDivPR As Integer
        Dim lvrowsDivPR() As DataRow
        Dim lvDataColColPR As DataColumnCollection
        Dim ct As Integer
        Dim startCtFrom As Integer
        Dim startCtTo As Integer
        Dim endCtFrom As Integer
        Dim endCtTo As Integer
        Dim intCountSubCatid As Integer

        ' The builder is opened here for the dividend section and captured into dtProfit_dividend
        ' below, before the loan-stock section opens it again.
        objDataTable.BuildDataTable()
        dtblDividend = loadExpenses("PrefShareDiv")
        dtblSelectedConvDividend = LoadExpensesWhenConvOrRedeem("PrefShareDiv")

        ' No rows are written when there are no dividend rows, or when every SubCatId is 0 so
        ' their sum is 0. In both cases the section is captured empty and the basic totals are
        ' untouched.
        If dtblDividend.Rows.Count > 0 Then
            ' Add net profit for continuing operation (original) amount for each preference share
            If dtblDividend.Compute("Sum(SubCatId)", "") > 0 Then
                ' The "Less :" heading precedes all per-sub-category lines and is written once per
                ' call.
                objDataTable.AddDtReportRow("Less :", "", "", "", "", "", "", "", "", "", "", "", "")

                Dim startCt As Integer = 0
                Dim endCt As Integer = dtblDividend.Rows.Count - 1
                Dim ct2 As Integer
                Dim strSubCatId As String
                Dim currentSubCatId As Integer

                ' ct walks every dividend row, but work only happens on the first row of each run
                ' of equal SubCatId, in the order dtblMain returned the rows. A row with SubCatId
                ' 0 is processed on its own each time, because intSubCatId is then set back to 0.
                For ct = startCt To endCt

                    ' Assigning Nothing to a Decimal sets it to 0, so both period amounts start
                    ' cleared on every row, including rows that are then skipped.
                    dblCurrentYearDividendAmt = Nothing
                    dblCorrespondYearDividendAmt = Nothing

                    ' The dividend is summed over all rows of the sub-category in the period, not
                    ' just this row. The name and ShareId printed later come from this first row
                    ' of the run.
                    If intSubCatId = 0 Or dtblDividend.Rows(ct).Item("SubCatId") <> intSubCatId Then

                        intSubCatId = dtblDividend.Rows(ct).Item("SubCatId")

                        strToFind = "Sum(PaymentAmt)"
                        strFilterStatement = drWithSubFilterString(intSubCatId, lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
                        Try
                            ' Dividends enter the basic figures as negative amounts. When no row
                            ' matches, Compute gives DBNull, the failure lands in the catch, and
                            ' the catch sets 0.
                            dblCurrentYearDividendAmt = dtblDividend.Compute(strToFind, strFilterStatement) * -1
                        Catch ex As Exception
                            If IsDBNull(dtblDividend.Compute(strToFind, strFilterStatement)) = True Then
                                Console.WriteLine(ex.ToString)
                                dblCurrentYearDividendAmt = 0
                            End If
                        End Try

                        ' Only conversions and redemptions dated on or before CurrentYearEndDate
                        ' count, on top of the same sub-category and period filter. With no such
                        ' rows DBNull leads the catch to use 0.
                        Try
                            'More check when no data
                            dblCurrentYearConvDividendAmt = dtblSelectedConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#")
                        Catch ex As Exception
                            If IsDBNull(dtblSelectedConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#")) = True Then
                                Console.WriteLine(ex.ToString)
                                dblCurrentYearConvDividendAmt = 0
                            End If
                        End Try

                        ' The transaction total is added back to the negated dividend, so the
                        ' sub-category line shows the dividend net of converted or redeemed
                        ' amounts. The per-transaction rows built below carry those amounts
                        ' negated, so the line and its transaction rows together put the full
                        ' dividend into the totals.
                        dblCurrentYearDividendAmt = dblCurrentYearDividendAmt + dblCurrentYearConvDividendAmt

                        If dtblSelectedConvDividend.Rows.Count > 0 Then


                            ' The condition depends only on whether the conversion result has any
                            ' rows at all. So either a fresh four-column table is built for every
                            ' sub-category, or the empty table declared at the top is used
                            ' throughout and no transaction lines appear.
                            dtblConvDividendCR = New DataTable

                            'add coloumn to new datatable that updated with selected records from compute using select statemet
                            lvDataColCol = dtblConvDividendCR.Columns
                            lvDataColCol.Add("PaymentAmt", GetType(Decimal))
                            lvDataColCol.Add("TransId", GetType(Decimal))
                            lvDataColCol.Add("TransDate", GetType(Date))
                            lvDataColCol.Add("TransType", GetType(String))

                            lvDataColCol = Nothing

                            ' Sorting by TransId lets the loop below emit one row per transaction;
                            ' the selected rows only supply the TransDate and TransType of the
                            ' first row of each transaction.
                            lvrows = dtblSelectedConvDividend.Select(strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#", "TransId")

                            For ct2 = 0 To (lvrows.Length - 1)
                                ' Payments are grouped by TransId when the id differs from the
                                ' last one seen. The rows are sorted by TransId, so rows of one
                                ' transaction are next to each other.
                                If currentSubCatId = 0 Or lvrows(ct2).Item("TransId") <> currentSubCatId Then
                                    ' The stored amount is the transaction's full Sum(PaymentAmt)
                                    ' under the period filter plus TransId, negated to match the
                                    ' dividend's sign. A failed Compute stores 0.
                                    currentSubCatId = lvrows(ct2).Item("TransId")
                                    strSubCatId = strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "# AND " & "TransId = " & currentSubCatId
                                    'find total for each share before add
                                    Try
                                        dblConvDividendAmt = dtblSelectedConvDividend.Compute(strToFind, strSubCatId)
                                    Catch ex As Exception
                                        dblConvDividendAmt = 0
                                    End Try
                                    With dtblConvDividendCR
                                        .Rows.Add()
                                        lvrwOfConvDivCR = .Rows(.Rows.Count - 1)
                                        lvrwOfConvDivCR("PaymentAmt") = 0 - dblConvDividendAmt
                                        lvrwOfConvDivCR("TransId") = currentSubCatId
                                        lvrwOfConvDivCR("TransDate") = lvrows(ct2).Item("TransDate")
                                        lvrwOfConvDivCR("TransType") = lvrows(ct2).Item("TransType")
                                    End With
                                End If
                            Next
                        End If

                        ' The corresponding period repeats the same steps with its own ids and
                        ' CorrespondYearEndDate. strFilterStatement is left pointing at the
                        ' corresponding period afterwards, and the next sub-category rebuilds it
                        ' before use.
                        If lRptParam.YearsInReport > 1 Then

                            strToFind = "Sum(PaymentAmt)"

                            strFilterStatement = drWithSubFilterString(intSubCatId, lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                            Try
                                dblCorrespondYearDividendAmt = dtblDividend.Compute(strToFind, strFilterStatement) * -1
                            Catch ex As Exception
                                If IsDBNull(dtblDividend.Compute(strToFind, strFilterStatement)) = True Then
                                    Console.WriteLine(ex.ToString)
                                    dblCorrespondYearDividendAmt = 0
                                End If

                            End Try

                            Try
                                'More check when no data
                                dblCorrespondYearConvDividendAmt = dtblSelectedConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#")
                            Catch ex As Exception
                                If IsDBNull(dtblSelectedConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#")) = True Then
                                    Console.WriteLine(ex.ToString)
                                    dblCorrespondYearConvDividendAmt = 0
                                End If
                            End Try

                            ' Same netting as the current period: negated dividend plus the
                            ' transaction total, with the negated transaction rows going into
                            ' dtblConvDividendPR.
                            dblCorrespondYearDividendAmt = dblCorrespondYearDividendAmt + dblCorrespondYearConvDividendAmt
                            If dtblSelectedConvDividend.Rows.Count > 0 Then


                                dtblConvDividendPR = New DataTable

                                'add coloumn to new datatable that updated with selected records from compute using select statemet
                                lvDataColColPR = dtblConvDividendPR.Columns
                                lvDataColColPR.Add("PaymentAmt", GetType(Decimal))
                                lvDataColColPR.Add("TransId", GetType(Decimal))
                                lvDataColColPR.Add("TransDate", GetType(Date))
                                lvDataColColPR.Add("TransType", GetType(String))
                                lvDataColColPR = Nothing

                                ' intCountSubCatid plays the part currentSubCatId plays for the
                                ' current period, grouping the corresponding period's rows by
                                ' TransId.
                                lvrowsDivPR = dtblSelectedConvDividend.Select(strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#", "TransId")

                                For ct2 = 0 To (lvrowsDivPR.Length - 1)
                                    If intCountSubCatid = 0 Or lvrowsDivPR(ct2).Item("TransId") <> intCountSubCatid Then
                                        intCountSubCatid = lvrowsDivPR(ct2).Item("TransId")
                                        strSubCatId = strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "# AND " & "TransId = " & intCountSubCatid
                                        'find total for each share before add
                                        Try
                                            dblConvDividendAmt = dtblSelectedConvDividend.Compute(strToFind, strSubCatId)
                                        Catch ex As Exception
                                            dblConvDividendAmt = 0
                                        End Try
                                        With dtblConvDividendPR
                                            .Rows.Add()
                                            lvrwOfConvDivPR = .Rows(.Rows.Count - 1)
                                            lvrwOfConvDivPR("PaymentAmt") = 0 - dblConvDividendAmt
                                            lvrwOfConvDivPR("TransId") = intCountSubCatid
                                            lvrwOfConvDivPR("TransDate") = lvrowsDivPR(ct2).Item("TransDate")
                                            lvrwOfConvDivPR("TransType") = lvrowsDivPR(ct2).Item("TransType")
                                        End With
                                    End If
                                Next
                            End If
                        End If

                        ' Only the basic totals move: the netted line plus every negated
                        ' transaction row. The diluted totals get nothing here, so preference
                        ' dividends do not change diluted profit in this method.
                        CRNetPnLConBas = CRNetPnLConBas + dblCurrentYearDividendAmt
                        With dtblConvDividendCR
                            For ct2 = 0 To .Rows.Count - 1
                                CRNetPnLConBas = CRNetPnLConBas + .Rows(ct2).Item("PaymentAmt")
                            Next
                        End With
                        CRNetPnLConDil = CRNetPnLConDil + 0

                        ' With one period dblCorrespondYearDividendAmt stays 0 and
                        ' dtblConvDividendPR is the empty initial table, so the PR totals are
                        ' unchanged.
                        PRNetPnLConBas = PRNetPnLConBas + dblCorrespondYearDividendAmt
                        With dtblConvDividendPR
                            If .Rows.Count > 0 Then
                                For ct2 = 0 To .Rows.Count - 1
                                    PRNetPnLConBas = PRNetPnLConBas + .Rows(ct2).Item("PaymentAmt")
                                Next
                            End If
                        End With
                        PRNetPnLConDil = PRNetPnLConDil + 0

                        With objDataTable

                            ' Lines fill only the basic columns. The sixth argument carries a
                            ' "PF|ShareId|id" key, with ShareId repeated on the main line and the
                            ' TransId on transaction lines.
                            If lRptParam.YearsInReport > 1 Then
                                .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " preference share dividend", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            formatInteger(dblCorrespondYearDividendAmt), _
                                                            "", _
                                                            "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")
                                ' A TransType of "Conversion" gives converted wording and any
                                ' other value gives redeemed wording, dated by formatDate of
                                ' TransDate. Current-period transactions fill the current basic
                                ' column.
                                For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                    If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                        .AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                 formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                 "", _
                                                                 "", _
                                                                 "", _
                                                                 "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                 "", "", "", "", "", "", "")
                                    Else
                                        .AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                "", _
                                                                "", _
                                                                "", _
                                                                "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                "", "", "", "", "", "", "")
                                    End If
                                Next

                                ' Corresponding-period transactions get lines of their own,
                                ' filling only the corresponding basic column and written after
                                ' all current-period transaction lines of the sub-category.
                                For ct2 = 0 To dtblConvDividendPR.Rows.Count - 1
                                    If dtblConvDividendPR.Rows(ct2).Item("TransType") = "Conversion" Then
                                        .AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that converted on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                 "", _
                                                                 "", _
                                                                 formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                 "", _
                                                                 "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                 "", "", "", "", "", "", "")
                                    Else
                                        .AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that redeemed on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                "", _
                                                                "", _
                                                                formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                "", _
                                                                "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                "", "", "", "", "", "", "")
                                    End If
                                Next
                            Else
                                ' With one period the same lines are written without the
                                ' corresponding column or corresponding transaction lines.
                                .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " preference share dividend", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            "", _
                                                            "", _
                                                            "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")
                                For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                    If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                        .AddDtReportRow("Dividend for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                 formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                 "", _
                                                                 "", _
                                                                 "", _
                                                                 "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                 "", "", "", "", "", "", "")
                                    Else
                                        .AddDtReportRow("Dividend for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " preference share that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                "", _
                                                                "", _
                                                                "", _
                                                                "PF|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                "", "", "", "", "", "", "")
                                    End If
                                Next
                            End If
                        End With
                    End If
                Next
            End If
        End If

        ' The dividend section is captured before the loan-stock section reuses the builder.
        ' Interest rows and bond rows then share one section, interest first.
        dtProfit_dividend = objDataTable.theDataTable
        objDataTable.DisposeDataTable()

        objDataTable.BuildDataTable()

        dtblDividend = loadExpenses("LoanStockInt")
        dtblSelectedConvDividend = LoadExpensesWhenConvOrRedeem("LoanStockInt")

        ' The field objDataTable is passed in, so CalculateExpensesForLoanStock, whose parameter
        ' of the same name hides the field, writes into the section opened at the BuildDataTable
        ' above.
        Call CalculateExpensesForLoanStock(objDataTable, dtblDividend, dtblSelectedConvDividend, "int")

        dtblDividend = loadExpenses("LoanStockBond")
        dtblSelectedConvDividend = LoadExpensesWhenConvOrRedeem("LoanStockBond")

        ' The bond call runs second on the same builder, so its rows follow the interest rows and
        ' use the interest heading if one was written.
        Call CalculateExpensesForLoanStock(objDataTable, dtblDividend, dtblSelectedConvDividend, "bond")

        dtProfit_interest = objDataTable.theDataTable
        objDataTable.DisposeDataTable()
    End Sub

    ''' <summary>
    ''' Mirrors the preference logic for loan stock with the signs and targets reversed: amounts
    ''' stay positive and are added to the diluted totals only. strType "int" selects interest
    ''' wording; any other value selects discount wording. Example: interest of 500 and one
    ''' conversion of 100 give a line of 400 and a conversion line of 100, raising diluted by 500
    ''' while basic is unchanged.
    ''' </summary>
    Private Sub CalculateExpensesForLoanStock(ByVal objDataTable As clsBuildDataTable, ByVal dtblDividend As DataTable, _
                                              ByVal dtblConvDividend As DataTable, ByVal strType As String)
        'Now use to get Interest/bond discount on loan stock
        'Use to CR convdividend, PR convdividend and last year total dividend (pr dividend)
        'Also add net profit for continuing operation originial amount for each with SubCatid
        Dim dblCurrentYearConvDividendAmt As Decimal
        Dim dblCorrespondYearConvDividendAmt As Decimal
        Dim dblConvDividendAmt As Decimal
        Dim dblCurrentYearDividendAmt As Decimal
        Dim dblCorrespondYearDividendAmt As Decimal
        Dim dblDividend As Decimal
        Dim intSubCatId As Integer
        Dim strToFind As String
        Dim strFilterStatement As String = ""

        Dim lvrw As DataRow
        Dim lvrwOfConvDiv As DataRow
        Dim lvrwOfConvDivCR As DataRow
        Dim lvrwOfConvDivPR As DataRow
        Dim dtblConvDividendCR As New DataTable
        Dim dtblConvDividendPR As New DataTable
        Dim ct As Integer
        Dim ct2 As Integer
        Dim lvrows() As DataRow
        Dim lvDataColCol As DataColumnCollection
        Dim lvrowsDivCR() As DataRow
        Dim lvrowsDivPR() As DataRow
        Dim lvDataColColCR As DataColumnCollection
        Dim lvDataColColPR As DataColumnCollection
        Dim strSubCatId As String
        Dim currentSubCatId As Integer
        Dim intCountSubCatid As Integer

        Dim startCtFrom As Integer
        Dim startCtTo As Integer
        Dim endCtFrom As Integer
        Dim endCtTo As Integer

        ' Nothing is written when the payment result is empty or every SubCatId is 0; the diluted
        ' totals are then untouched.
        If dtblDividend.Rows.Count > 0 Then
            If dtblDividend.Compute("Sum(SubCatId)", "") > 0 Then
                ' The "Add:" heading is written only for the interest call. Bond rows follow under
                ' it, and when the interest result gives no rows the bond lines appear without any
                ' heading.
                If strType = "int" Then
                    objDataTable.AddDtReportRow("Add: Assumed saving on interest on loan stock", "", "", "", "", "", "", "", "", "", "", "", "")
                End If

                Dim startCt As Integer = 0
                Dim endCt As Integer = dtblDividend.Rows.Count - 1
                For ct = startCt To endCt
                    ' As with preferences, work happens on the first row of each run of equal
                    ' SubCatId, and a row with SubCatId 0 is handled on its own each time.
                    If intSubCatId = 0 Or dtblDividend.Rows(ct).Item("SubCatId") <> intSubCatId Then
                        If intSubCatId = 0 Or dtblDividend.Rows(ct).Item("SubCatId") <> intSubCatId Then

                            dblCurrentYearDividendAmt = Nothing
                            dblCorrespondYearDividendAmt = Nothing
                            intSubCatId = dtblDividend.Rows(ct).Item("SubCatId")

                            strToFind = "Sum(PaymentAmt)"

                            strFilterStatement = drWithSubFilterString(intSubCatId, lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)

                            Try
                                ' Unlike preferences the sum is not negated. A period with no
                                ' matching rows gives DBNull and the catch sets 0.
                                dblCurrentYearDividendAmt = dtblDividend.Compute(strToFind, strFilterStatement)
                            Catch ex As Exception
                                If IsDBNull(dtblDividend.Compute(strToFind, strFilterStatement)) = True Then
                                    Console.WriteLine(ex.ToString)
                                    dblCurrentYearDividendAmt = 0
                                End If
                            End Try

                            Try
                                'More check when no data
                                dblCurrentYearConvDividendAmt = dtblConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#")
                            Catch ex As Exception
                                If IsDBNull(dtblConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#")) = True Then
                                    Console.WriteLine(ex.ToString)
                                    dblCurrentYearConvDividendAmt = 0
                                End If
                            End Try

                            ' The transaction total is subtracted here, the reverse of the
                            ' preference case, and the transaction rows below are stored positive.
                            ' Together the line and its transaction rows still add the full amount
                            ' to the diluted totals.
                            dblCurrentYearDividendAmt = dblCurrentYearDividendAmt - dblCurrentYearConvDividendAmt

                            If dtblConvDividend.Rows.Count > 0 Then

                                dtblConvDividendCR = New DataTable

                                'add coloumn to new datatable that updated with selected records from compute using select statemet
                                lvDataColCol = dtblConvDividendCR.Columns
                                lvDataColCol.Add("PaymentAmt", GetType(Decimal))
                                lvDataColCol.Add("TransId", GetType(Decimal))
                                lvDataColCol.Add("TransDate", GetType(Date))
                                lvDataColCol.Add("TransType", GetType(String))
                                lvDataColCol = Nothing

                                ' Rows are sorted by TransId and grouped through currentSubCatId
                                ' into one row per transaction holding that transaction's total.
                                lvrows = dtblConvDividend.Select(strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "#", "TransId")

                                For ct2 = 0 To (lvrows.Length - 1)
                                    If currentSubCatId = 0 Or lvrows(ct2).Item("TransId") <> currentSubCatId Then
                                        currentSubCatId = lvrows(ct2).Item("TransId")
                                        strSubCatId = strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "# AND " & "TransId = " & currentSubCatId
                                        'find total for each share before add
                                        Try
                                            dblConvDividendAmt = dtblConvDividend.Compute(strToFind, strSubCatId)
                                        Catch ex As Exception
                                            dblConvDividendAmt = 0
                                        End Try

                                        strSubCatId = strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CurrentYearEndDate) & "# AND " & "TransId = " & currentSubCatId
                                        'find total for each share before add
                                        Try
                                            dblConvDividendAmt = dtblConvDividend.Compute(strToFind, strSubCatId)
                                        Catch ex As Exception
                                            dblConvDividendAmt = 0
                                        End Try

                                        With dtblConvDividendCR
                                            .Rows.Add()
                                            lvrwOfConvDivCR = .Rows(.Rows.Count - 1)
                                            ' Stored positive, matching the sign of the
                                            ' sub-category line, so adding these rows restores the
                                            ' amount subtracted above.
                                            lvrwOfConvDivCR("PaymentAmt") = dblConvDividendAmt
                                            lvrwOfConvDivCR("TransId") = currentSubCatId
                                            lvrwOfConvDivCR("TransDate") = lvrows(ct2).Item("TransDate")
                                            lvrwOfConvDivCR("TransType") = lvrows(ct2).Item("TransType")
                                        End With
                                    End If
                                Next
                            End If


                            If lRptParam.YearsInReport > 1 Then

                                strToFind = "Sum(PaymentAmt)"

                                ' The corresponding period repeats the steps with its own ids and
                                ' CorrespondYearEndDate, using intCountSubCatid to group
                                ' transactions into dtblConvDividendPR.
                                strFilterStatement = drWithSubFilterString(intSubCatId, lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)

                                Try
                                    dblCorrespondYearDividendAmt = dtblDividend.Compute(strToFind, strFilterStatement)
                                Catch ex As Exception
                                    If IsDBNull(dtblDividend.Compute(strToFind, strFilterStatement)) = True Then
                                        Console.WriteLine(ex.ToString)
                                        dblCorrespondYearDividendAmt = 0
                                    End If
                                End Try


                                Try
                                    'More check when no data
                                    dblCorrespondYearConvDividendAmt = dtblConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#")
                                Catch ex As Exception
                                    If IsDBNull(dtblConvDividend.Compute(strToFind, strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#")) = True Then
                                        Console.WriteLine(ex.ToString)
                                        dblCorrespondYearConvDividendAmt = 0
                                    End If
                                End Try
                                ' Same netting as the current period: the corresponding
                                ' transaction total comes off the line and returns through the
                                ' positive rows of dtblConvDividendPR.
                                dblCorrespondYearDividendAmt = dblCorrespondYearDividendAmt - dblCorrespondYearConvDividendAmt

                                If dtblConvDividend.Rows.Count > 0 Then

                                    dtblConvDividendPR = New DataTable

                                    'add coloumn to new datatable that updated with selected records from compute using select statemet
                                    lvDataColCol = dtblConvDividendPR.Columns
                                    lvDataColCol.Add("PaymentAmt", GetType(Decimal))
                                    lvDataColCol.Add("TransId", GetType(Decimal))
                                    lvDataColCol.Add("TransDate", GetType(Date))
                                    lvDataColCol.Add("TransType", GetType(String))
                                    lvDataColCol = Nothing

                                    lvrows = dtblConvDividend.Select(strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "#", "TransId")

                                    For ct2 = 0 To (lvrows.Length - 1)
                                        If intCountSubCatid = 0 Or lvrows(ct2).Item("TransId") <> intCountSubCatid Then
                                            intCountSubCatid = lvrows(ct2).Item("TransId")
                                            strSubCatId = strFilterStatement & " AND TransDate <= #" & formatDate(lRptParam.CorrespondYearEndDate) & "# AND " & "TransId = " & intCountSubCatid
                                            'find total for each share before add
                                            Try
                                                dblConvDividendAmt = dtblConvDividend.Compute(strToFind, strSubCatId)
                                            Catch ex As Exception
                                                dblConvDividendAmt = 0
                                            End Try

                                            With dtblConvDividendPR
                                                .Rows.Add()
                                                lvrwOfConvDivPR = .Rows(.Rows.Count - 1)
                                                lvrwOfConvDivPR("PaymentAmt") = dblConvDividendAmt
                                                lvrwOfConvDivPR("TransId") = intCountSubCatid
                                                lvrwOfConvDivPR("TransDate") = lvrows(ct2).Item("TransDate")
                                                lvrwOfConvDivPR("TransType") = lvrows(ct2).Item("TransType")
                                            End With
                                        End If
                                    Next
                                End If


                            End If
                        End If

                        ' Only the diluted totals move; the basic totals receive 0. The line
                        ' amount plus each positive transaction row is added.
                        CRNetPnLConBas = CRNetPnLConBas + 0
                        CRNetPnLConDil = CRNetPnLConDil + dblCurrentYearDividendAmt
                        With dtblConvDividendCR
                            For ct2 = 0 To .Rows.Count - 1
                                CRNetPnLConDil = CRNetPnLConDil + .Rows(ct2).Item("PaymentAmt")
                            Next
                        End With

                        PRNetPnLConBas = PRNetPnLConBas + 0
                        ' With one period dblCorrespondYearDividendAmt is 0 and dtblConvDividendPR
                        ' is the empty initial table, so the PR diluted total is unchanged.
                        PRNetPnLConDil = PRNetPnLConDil + dblCorrespondYearDividendAmt
                        With dtblConvDividendPR
                            If .Rows.Count > 0 Then
                                For ct2 = 0 To .Rows.Count - 1
                                    PRNetPnLConDil = PRNetPnLConDil + .Rows(ct2).Item("PaymentAmt")
                                Next
                            End If
                        End With

                        With objDataTable

                            ' Lines fill only the diluted columns and carry an "LS|ShareId|id"
                            ' key, with ShareId repeated on the main line and the TransId on
                            ' transaction lines.
                            If lRptParam.YearsInReport > 1 Then
                                If strType = "int" Then
                                    .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " loan stocks interests (net of tax)", _
                                                            "", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            formatInteger(dblCorrespondYearDividendAmt), _
                                                            "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")

                                    For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                        If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next

                                    For ct2 = 0 To dtblConvDividendPR.Rows.Count - 1
                                        If dtblConvDividendPR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Interests (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    "", _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Interests (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    "", _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next
                                Else
                                    ' Any strType other than "int" gives amortisation-of-discount
                                    ' wording, with the same column placement and transaction
                                    ' listing as interest.
                                    .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " amortasation of discount (net of tax)", _
                                                            "", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            formatInteger(dblCorrespondYearDividendAmt), _
                                                            "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")

                                    For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                        If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next
                                    For ct2 = 0 To dtblConvDividendPR.Rows.Count - 1
                                        If dtblConvDividendPR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    "", _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendPR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    "", _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendPR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendPR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next
                                End If
                            Else
                                ' With one period only the current diluted column is filled, and
                                ' no corresponding transaction lines are written.
                                If strType = "int" Then
                                    .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " loan stocks interests (net of tax)", _
                                                            "", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            "", _
                                                            "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")
                                    For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                        If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Interest (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Interest (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next
                                Else
                                    .AddDtReportRow(dtblDividend.Rows(ct).Item("SubCatName") & " amortasation of discount (net of tax)", _
                                                            "", _
                                                            formatInteger(dblCurrentYearDividendAmt), _
                                                            "", _
                                                            "", _
                                                            "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblDividend.Rows(ct).Item("ShareId"), _
                                                            "", "", "", "", "", "", "")
                                    For ct2 = 0 To dtblConvDividendCR.Rows.Count - 1
                                        If dtblConvDividendCR.Rows(ct2).Item("TransType") = "Conversion" Then
                                            .AddDtReportRow("Amortasation of discount (net of tax) for conversion of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that converted on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        Else
                                            .AddDtReportRow("Amortasation of discount (net of tax) for redemption of " & dtblDividend.Rows(ct).Item("SubCatName") & " loan stock that redeemed on " & formatDate(dtblConvDividendCR.Rows(ct2).Item("TransDate")), _
                                                                    "", _
                                                                    formatInteger(dtblConvDividendCR.Rows(ct2).Item("PaymentAmt")), _
                                                                    "", _
                                                                    "", _
                                                                    "LS|" & dtblDividend.Rows(ct).Item("ShareId") & "|" & dtblConvDividendCR.Rows(ct2).Item("TransId"), _
                                                                    "", "", "", "", "", "", "")
                                        End If
                                    Next
                                End If
                            End If
                        End With
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads AdjOnEarning rows with the same period filters as loadPnL. CalculateUserAdjustment
    ''' later splits them per period with drFilterString.
    ''' </summary>
    Private Function loadAdjustment() As DataTable
        Dim dtblAdjustment As DataTable
        Dim strSQL As String = ""
        Dim strfilter As String = ""
        Dim yearansmonth As String
        Dim recordtype As Int16

        Select Case lRptParam.ReportMode
            Case "YearToDate"
                recordtype = CShort(lRptParam.PnLRecordType)
                If recordtype = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "YearId = " & lRptParam.CurrentYearToDateID
                    End If
                ElseIf recordtype = enuRecType.Edit Then
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "YearId = " & lRptParam.CurrentYearToDateID
                    End If
                End If
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "YearId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "YearId = " & lRptParam.CurrentYearId
                End If
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        Dim tempCurfrom As Integer
                        Dim tempCurTo As Integer
                        Dim templpRe As Integer
                        Dim tempCouTo As Integer
                        tempCurfrom = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempCurTo = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        templpRe = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        tempCouTo = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        strfilter = "(MonthId BETWEEN " & tempCurfrom & " AND " & tempCurTo & ") OR (MonthId BETWEEN " & templpRe & " AND " & tempCouTo & ")"
                    Else
                        Dim tempQ As Integer
                        Dim tempQu As Integer
                        tempQ = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        tempQu = SelectInt32FromDB("SELECT Max(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        strfilter = "MonthId BETWEEN " & tempQ & " AND " & tempQu
                    End If

                Else
                    If lRptParam.YearsInReport > 1 Then
                        strfilter = "QuarterId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strfilter = "QuarterId = " & lRptParam.CurrentYearId
                    End If
                End If
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strfilter = "MonthId between " & lRptParam.CorrespondYearId & " AND " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strfilter = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select

        Select Case lRptParam.PnLRecordType
            Case enuRecType.Adj
                ' Adj records require a MonthId and Edit records a QuarterId, here tested with
                ' isnull instead of the > 0 test loadPnL uses. Any other record type leaves strSQL
                ' empty.
                strSQL = "SELECT AdjustmentAmt, ShortDesc, YearId, QuarterId, MonthId FROM AdjOnEarning WHERE " & strfilter & " AND NOT isnull(MonthId)"

            Case enuRecType.Edit
                strSQL = "SELECT AdjustmentAmt, ShortDesc, YearId, QuarterId, MonthId  FROM AdjOnEarning WHERE " & strfilter & " AND NOT isnull(QuarterId)"

        End Select
        dtblAdjustment = dtblMain(strSQL)
        loadAdjustment = dtblAdjustment
    End Function

    ''' <summary>
    ''' Each adjustment row for a period is listed under its ShortDesc and added to that period's
    ''' basic and diluted continuing totals, so the sign of AdjustmentAmt decides the direction.
    ''' Example: current-period adjustments of 300 and -50 add 250 to both CRNetPnLConBas and
    ''' CRNetPnLConDil.
    ''' </summary>
    Private Sub CalculateUserAdjustment()
        'from table AdjutsmentOn data in mainDB
        'Same with not profit for continuing operation

        Dim dtblUserAdjustment As New DataTable
        Dim drgroupAdj() As DataRow
        Dim strFilterStmt As String = ""
        Dim stradjustment As String = ""
        Dim dblCorrespondYearAdj As Decimal = 0
        Dim dblCurrentYearAdj As Decimal = 0
        Dim i As Integer
        Dim intStartPos As Integer
        Dim intEndPos As Integer

        'Get the datatable AdjustmentOn
        dtblUserAdjustment = loadAdjustment()

        objDataTable.BuildDataTable()

        If dtblUserAdjustment.Rows.Count > 0 Then

            ' drFilterString selects from the already-loaded table, so each period's adjustments
            ' are picked in memory. A current period without adjustments writes no heading, which
            ' leaves the corresponding block to add it.
            strFilterStmt = drFilterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID)
            drgroupAdj = dtblUserAdjustment.Select(strFilterStmt)

            If drgroupAdj.Length > 0 Then

                stradjustment = "Add/Less :"
                With objDataTable
                    .AddDtReportRow(stradjustment, "", "", "", "", "", "", "", "", "", "", "", "")
                End With

                intStartPos = 0
                intEndPos = drgroupAdj.Length - 1
                For i = intStartPos To intEndPos 'For each adjustment

                    dblCurrentYearAdj = Nothing
                    dblCurrentYearAdj = drgroupAdj(i).Item("AdjustmentAmt")

                    ' The amount goes into both current totals, while the corresponding totals
                    ' receive nothing from current-period rows.
                    CRNetPnLConBas = CRNetPnLConBas + dblCurrentYearAdj
                    CRNetPnLConDil = CRNetPnLConDil + dblCurrentYearAdj
                    PRNetPnLConBas = PRNetPnLConBas + 0
                    PRNetPnLConDil = PRNetPnLConDil + 0

                    With objDataTable
                        ' Although the amount changes both totals, the line shows it only in the
                        ' current diluted column; corresponding lines show theirs only in the
                        ' corresponding diluted column.
                        .AddDtReportRow(drgroupAdj(i).Item("ShortDesc"), _
                                        "", _
                                        formatInteger(dblCurrentYearAdj), _
                                        "", "", "", "", "", "", "", "", "", "")
                    End With
                Next
            End If
            ' Corresponding adjustments are read only when YearsInReport exceeds 1, and they
            ' change only the PR totals.
            If lRptParam.YearsInReport > 1 Then
                strFilterStmt = drFilterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID)
                drgroupAdj = dtblUserAdjustment.Select(strFilterStmt)
                If drgroupAdj.Length > 0 Then
                    ' stradjustment also serves as a flag: it is non-empty only when the
                    ' current-period block wrote the heading, so "Add/Less :" appears once
                    ' whichever period has adjustments.
                    If stradjustment = "" Then
                        stradjustment = "Add/Less :"
                        objDataTable.AddDtReportRow(stradjustment, "", "", "", "", "", "", "", "", "", "", "", "")
                    End If
                    intStartPos = 0
                    intEndPos = drgroupAdj.Length - 1
                    For i = intStartPos To intEndPos
                        dblCorrespondYearAdj = Nothing
                        dblCorrespondYearAdj = drgroupAdj(i).Item("AdjustmentAmt")

                        CRNetPnLConBas = CRNetPnLConBas + 0
                        CRNetPnLConDil = CRNetPnLConDil + 0
                        PRNetPnLConBas = PRNetPnLConBas + dblCorrespondYearAdj
                        PRNetPnLConDil = PRNetPnLConDil + dblCorrespondYearAdj

                        With objDataTable
                            .AddDtReportRow(drgroupAdj(i).Item("ShortDesc"), _
                                            "", "", "", _
                                            formatInteger(dblCorrespondYearAdj), _
                                            "", "", "", "", "", "", "", "")
                        End With
                    Next
                End If

            End If
        End If
        ' When no adjustment rows exist the section is captured empty and the totals are
        ' unchanged.
        dtProfit_pnlAdjustment = objDataTable.theDataTable
        objDataTable.DisposeDataTable()

    End Sub

    ''' <summary>
    ''' Builds a DataTable expression selecting one period's rows. Example in YearToDate with Adj
    ''' records: intYearID 7 and intYTDID 3 give "MonthId &lt;= 7 AND YearID = 3", every month up to
    ''' 7 in year 3; with Edit records the cap applies to QuarterId. An unknown mode returns an
    ''' empty string.
    ''' </summary>
    Private Function drFilterString(ByVal intYearID As Integer, ByVal intYTDID As Integer) As String
        Dim strFilter As String = ""
        Dim recordType As Int16
        Dim tempstart As Integer
        Dim tempend As Integer

        Select Case lRptParam.ReportMode
            Case "YearToDate"
                recordType = CShort(lRptParam.PnLRecordType)
                If recordType = enuRecType.Adj Then
                    strFilter = "MonthId <= " & intYearID & " AND " & "YearID = " & intYTDID
                ElseIf recordType = enuRecType.Edit Then
                    strFilter = "QuarterId <= " & intYearID & " AND " & "YearID = " & intYTDID
                End If
            Case "Yearly"
                strFilter = "YearId = " & intYearID
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    ' For Adj records a quarter becomes a month Id range read from PeriodMonth,
                    ' which costs two database queries on every call.
                    tempstart = SelectInt32FromDB("SELECT MIN(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    tempend = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    strFilter = "MonthId >= " & tempstart & " AND MonthId <= " & tempend
                Else
                    strFilter = "QuarterId = " & intYearID
                End If
            Case "Monthly"
                strFilter = "MonthId = " & intYearID
        End Select

        Return strFilter
    End Function

    ''' <summary>
    ''' Same period expressions as drFilterString, each prefixed with "SubCatId = n". Example:
    ''' Yearly mode with intSubID 4 and intYearID 9 gives "SubCatId = 4 and YearId = 9". Callers
    ''' append TransDate and TransId conditions with AND, so the result must remain a complete
    ''' condition that accepts a trailing AND clause.
    ''' </summary>
    Private Function drWithSubFilterString(ByVal intSubID As Integer, _
                                           ByVal intYearID As Integer, _
                                           ByVal intYTDID As Integer) As String
        Dim strFilter As String = ""
        Dim recordType As Int16
        Dim tempstart As Integer
        Dim tempend As Integer

        Select Case lRptParam.ReportMode
            Case "YearToDate"
                recordType = CShort(lRptParam.PnLRecordType)
                If recordType = enuRecType.Adj Then
                    ' Same cap rule as drFilterString: Adj caps MonthId and Edit caps QuarterId at
                    ' intYearID within year intYTDID.
                    strFilter = "SubCatId = " & intSubID & " AND MonthId <= " & intYearID & " AND " & "YearID = " & intYTDID
                ElseIf recordType = enuRecType.Edit Then
                    strFilter = "SubCatId = " & intSubID & " AND QuarterId <= " & intYearID & " AND " & "YearID = " & intYTDID
                End If
            Case "Yearly"
                strFilter = "SubCatId = " & intSubID & " and YearId = " & intYearID
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    tempstart = SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    tempend = SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)

                    strFilter = "SubCatId = " & intSubID & " AND MonthId >= " & tempstart & " AND MonthId <= " & tempend
                Else
                    strFilter = "SubCatId = " & intSubID & " and QuarterId = " & intYearID
                End If
            Case "Monthly"
                strFilter = "SubCatId = " & intSubID & " and MonthId = " & intYearID
        End Select

        Return strFilter
    End Function


End Class
