''' <summary>
''' Builds report DataTables for three kinds of listing: payment schedules (report 1),
''' profit-and-loss entries (report 2) and earnings adjustments (report 3). TransactionReport is the
''' only public entry point: it looks up the fiscal year's end date, runs one of the select queries
''' through clsLibrary.dtblMain, and hands the raw rows to prepareReport. prepareReport routes them
''' to a formatter that lays out title rows and data rows through a shared clsBuildDataTable
''' instance. Every formatter builds a fresh builder, fills it, reads theDataTable and only then
''' calls DisposeDataTable.
''' </summary>
Module clsOtherListingRptTransaction
    ''' <summary>
    ''' Shared by every prepare function; each one overwrites it with a new instance before
    ''' building, so no state carries over between reports.
    ''' </summary>
    Dim objBuildDataTable As clsBuildDataTable

    ''' <summary>
    ''' objStrSub only matters for report 1, where it has the form "all" or
    ''' "&lt;kind&gt;|&lt;subcategory id&gt;". objIntPnL picks the month or quarter variant for
    ''' reports 2 and 3 and is passed through to the adjustment formatter. A report number other
    ''' than 1, 2 or 3 returns the empty table created below.
    ''' </summary>
    Public Function TransactionReport(ByVal objIntReport As Short, ByVal objIntFiscal As Integer, ByVal objStrSub As String, ByVal objIntPnL As Short) As DataTable
        Dim objDataTable1 As New DataTable
        Dim objDataTable2 As New DataTable
        ' Every branch fetches the fiscal year row first, because its EndDate goes into the report
        ' title.
        Select Case objIntReport

            Case 1
                Dim ArrStr() As String
                Dim strPaymentBy As String = ""

                objDataTable2 = selectFiscalYear(objIntFiscal)
                ' Split on "|" separates the kind from the subcategory id; for example "pref|12"
                ' gives ArrStr(0) = "pref" and ArrStr(1) = "12".
                ArrStr = Split(Trim(objStrSub), "|")

                ' The comparison is case-insensitive, so "ALL" and "All" also pick the
                ' all-subcategory query. That query takes no subcategory id, so ArrStr(1) is not
                ' read here.
                If ArrStr(0).ToLower = "all" Then
                    objDataTable1 = selectALLPaymentSchedule(objIntFiscal)
                    strPaymentBy = "all"
                ElseIf ArrStr(0).ToLower = "pref" Then
                    ' "pref" reads only the PS monthly detail table, filtered to the subcategory
                    ' id after the "|".
                    objDataTable1 = selectDivPaymentSchedule(objIntFiscal, CInt(ArrStr(1)))
                    strPaymentBy = "pref"
                Else
                    ' Any other kind falls through to the LS and DisLS detail query. strPaymentBy
                    ' is set to "ls", and prepareReport sends every value other than "all" and
                    ' "pref" to the same interest/bond formatter.
                    objDataTable1 = selectIntBondPaymentSchedule(objIntFiscal, CInt(ArrStr(1)))
                    strPaymentBy = "ls"
                End If

                ' The end date comes from the first row of the fiscal year lookup. objDataTable2
                ' is reused: it held the fiscal year row and is replaced by the finished report.
                objDataTable2 = prepareReport(objIntReport, CStr(clsLibrary.formatDate(objDataTable2.Rows(0)("EndDate"))), objDataTable1, objIntPnL, strPaymentBy)

            Case 2
                objDataTable2 = selectFiscalYear(objIntFiscal)
                ' objIntPnL picks whether the profit rows are labelled by month or by quarter, see
                ' selectPnL.
                objDataTable1 = selectPnL(objIntFiscal, objIntPnL)
                objDataTable2 = prepareReport(objIntReport, CStr(clsLibrary.formatDate(objDataTable2.Rows(0)("EndDate"))), objDataTable1, objIntPnL)

            Case 3
                objDataTable2 = selectFiscalYear(objIntFiscal)
                ' objIntPnL decides which kind of adjustment row is kept, see selectAdjustment.
                objDataTable1 = selectAdjustment(objIntFiscal, objIntPnL)
                objDataTable2 = prepareReport(objIntReport, CStr(clsLibrary.formatDate(objDataTable2.Rows(0)("EndDate"))), objDataTable1, objIntPnL)

        End Select

        ' For report numbers outside 1 to 3 no branch runs, so this is the empty table from the
        ' declaration.
        Return objDataTable2
    End Function

    Private Function selectFiscalYear(ByVal objIntFiscal As Integer) As DataTable
        ' The query returns the period's StartDate and EndDate. Callers read only
        ' Rows(0)("EndDate").
        Dim strQuery As String = "SELECT StartDate, EndDate FROM PeriodYear WHERE ID = " & objIntFiscal
        selectFiscalYear = clsLibrary.dtblMain(strQuery)
    End Function

    Private Function selectALLPaymentSchedule(ByVal objIntFiscal As Integer) As DataTable
        Dim strQuery As String

        ' Three UNIONed selects, one for each detail table (PS, LS, DisLS). Each adds a literal
        ' PaymentType of 1, 2 or 3 so later code can tell the source table apart. DescriptionYear
        ' is the four-digit year of the month's start date. The final ORDER BY on the main ID puts
        ' all rows of one main record next to each other, which filterMainID depends on.
        strQuery = "SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentPSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate), 'yyyy') AS DescriptionYear, DivPaymentPSMonthly.DividentAmt, 1 AS PaymentType " & _
                        "FROM ((DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                            "INNER JOIN DivPaymentPSMonthly ON DivPaymentMain.ID = DivPaymentPSMonthly.DivPaymentMainID) " & _
                                "INNER JOIN PeriodMonth ON DivPaymentPSMonthly.MonthId = PeriodMonth.Id " & _
                        "WHERE DivPaymentMain.YearID = " & objIntFiscal & " " & _
                        "UNION " & _
                        "SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentLSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate), 'yyyy') AS DescriptionYear, DivPaymentLSMonthly.DividentAmt, 2 AS PaymentType " & _
                        "FROM ((DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                            "INNER JOIN DivPaymentLSMonthly ON DivPaymentMain.ID = DivPaymentLSMonthly.DivPaymentMainID) " & _
                                "INNER JOIN PeriodMonth ON DivPaymentLSMonthly.MonthId = PeriodMonth.Id " & _
                        "WHERE DivPaymentMain.YearID = " & objIntFiscal & " " & _
                        "UNION " & _
                        "SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentDisLSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate), 'yyyy') AS DescriptionYear, DivPaymentDisLSMonthly.DividentAmt, 3 AS PaymentType " & _
                        "FROM ((DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                            "INNER JOIN DivPaymentDisLSMonthly ON DivPaymentMain.ID = DivPaymentDisLSMonthly.DivPaymentMainID) " & _
                                "INNER JOIN PeriodMonth ON DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id " & _
                        "WHERE DivPaymentMain.YearID = " & objIntFiscal & " " & _
                        "ORDER BY DivPaymentMain.ID"

        selectALLPaymentSchedule = clsLibrary.dtblMain(strQuery)
    End Function

    Private Function selectDivPaymentSchedule(ByVal objIntFiscal As Integer, ByVal objIntSubID As Integer) As DataTable
        Dim strQuery As String

        ' No PaymentType column is returned here, because the dividend formatter prints every row
        ' as a dividend without filtering.
        strQuery = "SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentPSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate), 'yyyy') AS DescriptionYear, DivPaymentPSMonthly.DividentAmt " & _
                    "FROM ((DivPaymentMain INNER JOIN DivPaymentPSMonthly ON DivPaymentMain.ID = DivPaymentPSMonthly.DivPaymentMainID) " & _
                          "INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                              "INNER JOIN PeriodMonth ON DivPaymentPSMonthly.MonthId = PeriodMonth.Id " & _
                    "WHERE DivPaymentMain.YearID = " & objIntFiscal & " AND DivPaymentMain.SubCategoryID = " & objIntSubID

        selectDivPaymentSchedule = clsLibrary.dtblMain(strQuery)
    End Function

    Private Function selectIntBondPaymentSchedule(ByVal objIntFiscal As Integer, ByVal objIntSubID As Integer) As DataTable
        Dim strQuery As String

        ' Only the LS (type 2) and DisLS (type 3) detail tables are combined. The PaymentType tags
        ' must match the values prepareIntBondPaymentSchedule filters on.
        strQuery = "SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentLSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentLSMonthly.DividentAmt, 2 AS PaymentType " & _
                    "FROM ((DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                        "INNER JOIN DivPaymentLSMonthly ON DivPaymentMain.ID = DivPaymentLSMonthly.DivPaymentMainID) " & _
                             "INNER JOIN PeriodMonth ON DivPaymentLSMonthly.MonthId = PeriodMonth.Id " & _
                    "WHERE DivPaymentMain.SubCategoryID = " & objIntSubID & " AND DivPaymentMain.YearID = " & objIntFiscal & " " & _
                    "UNION SELECT SubCategory.Name, DivPaymentMain.ID, DivPaymentDisLSMonthly.ID AS DetailID, DivPaymentMain.SubCategoryID, PeriodMonth.Description, " & _
                            "Format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentDisLSMonthly.DividentAmt, 3 AS PaymentType " & _
                    "FROM ((DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                        "INNER JOIN DivPaymentDisLSMonthly ON DivPaymentMain.ID = DivPaymentDisLSMonthly.DivPaymentMainID) " & _
                            "INNER JOIN PeriodMonth ON DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id " & _
                    "WHERE DivPaymentMain.SubCategoryID = " & objIntSubID & " AND DivPaymentMain.YearID = " & objIntFiscal & " " & _
                    "ORDER BY ID"

        selectIntBondPaymentSchedule = clsLibrary.dtblMain(strQuery)
    End Function

    Private Function selectPnL(ByVal objIntFiscal As Integer, ByVal objIntPnL As Short) As DataTable
        Dim strQuery As String = ""
        ' With enuRecType.Adj the rows join PeriodMonth through MonthId, so Description is a month
        ' name. Any other value joins PeriodQuarter through QuarterId. Either way the column is
        ' called Description, so preparePnlReport works with both.
        If objIntPnL = enuRecType.Adj Then
            strQuery = "SELECT PeriodYear.FiscalYear, PeriodMonth.Description, ProfitCon, ProfitDcon, Total " & _
                "FROM PeriodMonth INNER JOIN (PeriodYear INNER JOIN OperationProfitOrLoss ON PeriodYear.ID = OperationProfitOrLoss.YearId) ON PeriodMonth.Id = OperationProfitOrLoss.MonthId " & _
                "WHERE OperationProfitOrLoss.YearId = " & objIntFiscal
        Else
            strQuery = "SELECT PeriodYear.FiscalYear, PeriodQuarter.Description, ProfitCon, ProfitDcon, Total " & _
                "FROM PeriodQuarter INNER JOIN (PeriodYear INNER JOIN OperationProfitOrLoss ON PeriodYear.ID = OperationProfitOrLoss.YearId) ON PeriodQuarter.Id = OperationProfitOrLoss.QuarterId " & _
                "WHERE OperationProfitOrLoss.YearId = " & objIntFiscal
        End If
        selectPnL = clsLibrary.dtblMain(strQuery)
    End Function

    Private Function selectAdjustment(ByVal objIntFiscal As Integer, ByVal objIntPnL As Short) As DataTable
        Dim strQuery As String = ""
        If objIntPnL = enuRecType.Adj Then
            ' With enuRecType.Adj only rows with no QuarterId are kept.
            strQuery = "SELECT FiscalYear, JournalId, Period, ShortDesc, AdjustmentAmt " & _
                "FROM PeriodYear INNER JOIN AdjOnEarning ON PeriodYear.ID = AdjOnEarning.YearId " & _
                "WHERE YearId = " & objIntFiscal & " AND QuarterId Is Null"
        Else
            ' Otherwise only rows with no MonthId are kept. Both branches return the same columns,
            ' so one formatter handles either result.
            strQuery = "SELECT FiscalYear, JournalId, Period, ShortDesc, AdjustmentAmt " & _
                "FROM PeriodYear INNER JOIN AdjOnEarning ON PeriodYear.ID = AdjOnEarning.YearId " & _
                "WHERE YearId = " & objIntFiscal & " AND MonthId Is Null"
        End If


        selectAdjustment = clsLibrary.dtblMain(strQuery)
    End Function

    ''' <summary>
    ''' objSub is only read for report 1. Reports 2 and 3 leave it at its default of "", which does
    ''' not matter because their branches ignore it.
    ''' </summary>
    Private Function prepareReport(ByVal objIntReport As Short, ByVal objEndDate As String, ByVal objDataTable As DataTable, ByVal objIntPnL As Short, Optional ByVal objSub As String = "") As DataTable
        Dim objDataTable1 As New DataTable
        Select Case objIntReport
            Case 1
                If objSub = "all" Then
                    objDataTable1 = prepareAllPaymentScheduleReport(objEndDate, objDataTable)
                ElseIf objSub = "pref" Then
                    objDataTable1 = prepareDivPaymentScheduleReport(objEndDate, objDataTable)
                Else
                    ' This branch covers "ls" and any other value of objSub.
                    objDataTable1 = prepareIntBondPaymentSchedule(objEndDate, objDataTable)
                End If

            Case 2
                objDataTable1 = preparePnlReport(objEndDate, objDataTable)
            Case 3
                objDataTable1 = prepareAdjustmentReport(objEndDate, objDataTable, objIntPnL)
        End Select

        Return objDataTable1
    End Function

    ''' <summary>
    ''' Prints the three payment types as separate sections in fixed order: dividends (1), interest
    ''' (2) and bond discount (3). Within each section, rows are grouped by main ID, and the
    ''' subcategory name appears only on the first row of each group.
    ''' </summary>
    Private Function prepareAllPaymentScheduleReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable

        Dim objDataRowArr(), objDR() As DataRow
        Dim objDataTable1 As DataTable
        Dim i, j As Integer
        Dim ArrStr() As String

        With objBuildDataTable
            .BuildDataTable()
            ' The thirteenth argument is "Title" for heading rows and empty for data rows. The
            ' twelve text columns in between are always passed, even when blank.
            .AddDtReportRow("Dividend/Interest/Bond Discount Schedule Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
            .AddDtReportRow("Sub Categories of Securities", "Month", "Type", "Amount", "", "", "", "", "", "", "", "", "Title")

            ' With no rows, the result still holds the two title rows.
            If objDataTable.Rows.Count > 0 Then

                objDataRowArr = objDataTable.Select("PaymentType = 1")
                If objDataRowArr.Length > 0 Then
                    ' Gives the distinct main IDs of this type's rows in their query order. For
                    ' example, rows with IDs 4,4,7 give {"4","7"}.
                    ArrStr = filterMainID(objDataRowArr)
                    If ArrStr.Length > 0 Then
                        For i = 0 To ArrStr.Length - 1
                            ' The rows are re-selected by ID and type together, so each group
                            ' holds only that main record's rows of the current type.
                            objDR = objDataTable.Select("ID = " & ArrStr(i) & " AND PaymentType = 1")
                            For j = 0 To objDR.Length - 1
                                ' Only the first row of a group carries the Name. Later rows leave
                                ' the first column blank, so the name reads as a group heading.
                                If j = 0 Then
                                    .AddDtReportRow(objDR(j)("Name"), objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Dividend payment(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                Else
                                    .AddDtReportRow("", objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Dividend payment(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                End If
                            Next
                        Next
                    End If
                End If

                ' Same grouping as the dividend section, for interest rows.
                objDataRowArr = objDataTable.Select("PaymentType = 2")
                If objDataRowArr.Length > 0 Then
                    ArrStr = filterMainID(objDataRowArr)
                    If ArrStr.Length > 0 Then
                        For i = 0 To ArrStr.Length - 1
                            objDR = objDataTable.Select("ID = " & ArrStr(i) & " AND PaymentType = 2")
                            For j = 0 To objDR.Length - 1
                                If j = 0 Then
                                    .AddDtReportRow(objDR(j)("Name"), objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Interest(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                Else
                                    .AddDtReportRow("", objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Interest(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                End If
                            Next
                        Next
                    End If
                End If

                ' Same grouping again, for bond discount rows.
                objDataRowArr = objDataTable.Select("PaymentType = 3")
                If objDataRowArr.Length > 0 Then
                    ArrStr = filterMainID(objDataRowArr)
                    If ArrStr.Length > 0 Then
                        For i = 0 To ArrStr.Length - 1
                            objDR = objDataTable.Select("ID = " & ArrStr(i) & " AND PaymentType = 3")
                            For j = 0 To objDR.Length - 1
                                If j = 0 Then
                                    .AddDtReportRow(objDR(j)("Name"), objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Bond Discounted(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                Else
                                    .AddDtReportRow("", objDR(j)("Description") & " " & objDR(j)("DescriptionYear"), "Bond Discounted(Net of tax)", clsReportLibrary.formatInteger(objDR(j)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                                End If
                            Next
                        Next
                    End If
                End If
            End If

            ' theDataTable is read before DisposeDataTable is called; reversing these two steps
            ' would read from a disposed builder.
            objDataTable1 = .theDataTable
            .DisposeDataTable()
        End With

        Return objDataTable1
    End Function

    ''' <summary>
    ''' Collapses runs of equal ID values into one entry each. The IDs are joined with spaces and
    ''' then split apart, so a repeat is dropped only when it directly follows the same ID. This
    ''' relies on rows of one main record being adjacent, which the query's ORDER BY gives. Callers
    ''' only call it with at least one row, because an empty input would give a single empty string.
    ''' </summary>
    Private Function filterMainID(ByVal dr() As DataRow) As String()
        Dim i, j As Integer
        Dim Arr() As String
        Dim Str As String = ""

        For i = 0 To dr.Length - 1
            If i = 0 Then
                Str = dr(i)("ID")
                j = dr(i)("ID")
            ElseIf dr(i)("ID") <> j Then
                Str = Str & " " & dr(i)("ID")
                j = dr(i)("ID")
            End If
        Next

        ' Trim guards the split, although entries are only ever joined by single spaces.
        Arr = Split(Trim(Str), " ")
        Return Arr
    End Function

    ''' <summary>
    ''' The rows come from a single subcategory, so they are printed in query order without
    ''' grouping. The Name is shown once on the first row, and every row is labelled as a dividend.
    ''' </summary>
    Private Function prepareDivPaymentScheduleReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable

        Dim objDataTable1 As DataTable
        Dim i As Integer

        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Dividend/Interest/Bond Discount Schedule Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
            .AddDtReportRow("Sub Categories of Securities", "Month", "Type", "Amount", "", "", "", "", "", "", "", "", "Title")

            If objDataTable.Rows.Count > 0 Then
                For i = 0 To objDataTable.Rows.Count - 1
                    ' Only the first row gets the subcategory name. This matches the group layout
                    ' of the all-subcategories report.
                    If i = 0 Then
                        .AddDtReportRow(objDataTable.Rows(i)("Name"), objDataTable.Rows(i)("Description") & " " & objDataTable.Rows(i)("DescriptionYear"), "Dividend payment(Net of tax)", clsReportLibrary.formatInteger(objDataTable.Rows(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                    Else
                        .AddDtReportRow("", objDataTable.Rows(i)("Description") & " " & objDataTable.Rows(i)("DescriptionYear"), "Dividend payment(Net of tax)", clsReportLibrary.formatInteger(objDataTable.Rows(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                    End If
                Next
            End If
            objDataTable1 = .theDataTable
            .DisposeDataTable()
        End With

        Return objDataTable1
    End Function

    ''' <summary>
    ''' The interest and bond discount rows of one subcategory are printed as two sections, split by
    ''' PaymentType. In each section the name appears only on its first row.
    ''' </summary>
    Private Function prepareIntBondPaymentSchedule(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable

        Dim objDataRowArr() As DataRow
        Dim objDataTable1 As DataTable
        Dim i As Integer

        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Dividend/Interest/Bond Discount Schedule Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
            .AddDtReportRow("Sub Categories of Securities", "Month", "Type", "Amount", "", "", "", "", "", "", "", "", "Title")

            If objDataTable.Rows.Count > 0 Then
                ' Type 2 rows come from the LS detail table and are labelled as interest.
                objDataRowArr = objDataTable.Select("PaymentType = 2")

                If objDataRowArr.Length > 0 Then
                    For i = 0 To objDataRowArr.Length - 1
                        If i = 0 Then
                            .AddDtReportRow(objDataRowArr(i)("Name"), objDataRowArr(i)("Description") & " " & objDataRowArr(i)("DescriptionYear"), "Interest(Net of tax)", clsReportLibrary.formatInteger(objDataRowArr(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                        Else
                            .AddDtReportRow("", objDataRowArr(i)("Description") & " " & objDataRowArr(i)("DescriptionYear"), "Interest(Net of tax)", clsReportLibrary.formatInteger(objDataRowArr(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                        End If
                    Next
                End If


                ' Type 3 rows come from the DisLS detail table and are labelled as bond discount.
                ' The name is repeated at the head of this section because i restarts at 0.
                objDataRowArr = objDataTable.Select("PaymentType = 3")

                If objDataRowArr.Length > 0 Then
                    For i = 0 To objDataRowArr.Length - 1
                        If i = 0 Then
                            .AddDtReportRow(objDataRowArr(i)("Name"), objDataRowArr(i)("Description") & " " & objDataRowArr(i)("DescriptionYear"), "Bond Discounted(Net of tax)", clsReportLibrary.formatInteger(objDataRowArr(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                        Else
                            .AddDtReportRow("", objDataRowArr(i)("Description") & " " & objDataRowArr(i)("DescriptionYear"), "Bond Discounted(Net of tax)", clsReportLibrary.formatInteger(objDataRowArr(i)("DividentAmt")), "", "", "", "", "", "", "", "", "")
                        End If
                    Next
                End If
            End If

            ' The table is read before the builder is disposed, as in the other formatters.
            objDataTable1 = .theDataTable
            .DisposeDataTable()
        End With

        prepareIntBondPaymentSchedule = objDataTable1
    End Function

    ''' <summary>
    ''' One data row per profit record. The period label is the fiscal year plus the month or
    ''' quarter description, for example "2020 Q1". The three amounts are formatted to 2 decimal
    ''' places by clsReportLibrary.formatDecimal, after CStr turns each field into a string.
    ''' </summary>
    Private Function preparePnlReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable

        Dim objDataTable1 As DataTable
        Dim i As Integer

        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Net Profit and Loss Data Entry Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
            .AddDtReportRow("Period", "Net profit/(loss) from continuing operations", "Net profit/(loss) from discontinued operations", "Total", "", "", "", "", "", "", "", "", "Title")

            ' No empty check is needed: with zero rows the loop does not run, and only the two
            ' title rows are returned.
            For i = 0 To objDataTable.Rows.Count - 1
                .AddDtReportRow(objDataTable.Rows(i)("FiscalYear") & " " & objDataTable.Rows(i)("Description"), _
                                clsReportLibrary.formatDecimal(CStr(objDataTable.Rows(i)("ProfitCon")), 2), _
                                clsReportLibrary.formatDecimal(CStr(objDataTable.Rows(i)("ProfitDcon")), 2), _
                                clsReportLibrary.formatDecimal(CStr(objDataTable.Rows(i)("Total")), 2), _
                                "", "", "", "", "", "", "", "", "")
            Next

            objDataTable1 = .theDataTable
            .DisposeDataTable()
        End With

        Return objDataTable1


    End Function

    ''' <summary>
    ''' One row per adjustment. objIntPnL must be the same value that was passed to
    ''' selectAdjustment, because it also decides how the period label is built here.
    ''' </summary>
    Private Function prepareAdjustmentReport(ByVal objEndDate As String, ByVal objDataTable As DataTable, ByVal objIntPnL As Short) As DataTable
        objBuildDataTable = New clsBuildDataTable

        Dim objDataTable1 As DataTable
        Dim i As Integer

        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Other EPS Adjustments on Earnings Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
            .AddDtReportRow("Period", "Journal ID", "Short Description", "Amount", "", "", "", "", "", "", "", "", "Title")

            For i = 0 To objDataTable.Rows.Count - 1
                ' With enuRecType.Adj the Period field is printed on its own.
                If objIntPnL = enuRecType.Adj Then
                    .AddDtReportRow(objDataTable.Rows(i)("Period"), _
                                objDataTable.Rows(i)("JournalId"), _
                                objDataTable.Rows(i)("ShortDesc"), _
                                clsReportLibrary.formatDecimal(CStr(objDataTable.Rows(i)("AdjustmentAmt")), 2), _
                                "", "", "", "", "", "", "", "", "")
                Else
                    ' In the other case the fiscal year is put in front of Period, for example
                    ' FiscalYear 2020 with Period "Q2" prints "2020 Q2".
                    .AddDtReportRow(objDataTable.Rows(i)("FiscalYear") & " " & objDataTable.Rows(i)("Period"), _
                            objDataTable.Rows(i)("JournalId"), _
                            objDataTable.Rows(i)("ShortDesc"), _
                            clsReportLibrary.formatDecimal(CStr(objDataTable.Rows(i)("AdjustmentAmt")), 2), _
                            "", "", "", "", "", "", "", "", "")
                End If

            Next

            objDataTable1 = .theDataTable
            .DisposeDataTable()
        End With
        Return objDataTable1
    End Function


End Module
