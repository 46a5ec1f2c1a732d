''' <summary>
''' Builds a movement report for options or warrants over a current financial year and, when more
''' than one year is requested, a corresponding year. Main loads one row per security per year into
''' a working DataTable and adds computed columns. It then hands the table to clsMovementRatioNEP
''' and fills the opening balance, grants, exercises, lapses and closing balance from transaction
''' and redemption queries. Per-year totals are kept in class fields between those steps and are
''' read back when buildTable lays out title, header, detail and total rows through
''' clsBuildDataTable. The date, year-count and report-type properties must be set before Main is
''' called, and the finished table is left in dtblReport.
''' </summary>
Public Class clsMovementPrepareReport
    ''' <summary>
    ''' Period dates are kept as strings and are used two ways: spliced into SQL as #-delimited date
    ''' literals, and parsed with CDate. They must therefore be in a form that both the database and
    ''' CDate accept.
    ''' </summary>
    Dim strRptMode, strCuStartDate, strCuEndDate, strCuReportDate, strCuYearDesc As String
    Dim intCuYearId, intCuYearToDateId As Integer
    Dim intPnLRecType As Short
    Dim intCoYearId, intCoYearToDateId As Integer
    Dim strCoStartDate, strCoEndDate, strCoReportDate, strCoYearDesc As String
    ''' <summary>
    ''' Any intYrInRpt above 1 switches on the corresponding year; 1 or less reports the current
    ''' year only. intReportType is compared only with FinancialYearVariance.ReporType.OptionType,
    ''' so any other value is treated as warrant.
    ''' </summary>
    Dim intReportType, intYrInRpt As Short
    ''' <summary>
    ''' Working table with one row per security per reporting year. YrInRpt is 1 for the current
    ''' year and 2 for the corresponding year, so the same security can appear twice with different
    ''' movement figures.
    ''' </summary>
    Dim dtblMovement As DataTable


    Public Property ReportMode()
        Get
            Return strRptMode
        End Get
        Set(ByVal value)
            strRptMode = value
        End Set
    End Property

    Public Property CurrentYearStartDate()
        Get
            Return strCuStartDate
        End Get
        Set(ByVal value)
            strCuStartDate = value
        End Set
    End Property

    Public Property CurrentYearEndDate()
        Get
            Return strCuEndDate
        End Get
        Set(ByVal value)
            strCuEndDate = value
        End Set
    End Property

    Public Property CurrentYearReportDate()
        Get
            Return strCuReportDate
        End Get
        Set(ByVal value)
            strCuReportDate = value
        End Set
    End Property

    Public Property CurrentYearId()
        Get
            Return intCuYearId
        End Get
        Set(ByVal value)
            intCuYearId = value
        End Set
    End Property

    Public Property CurrentYearDesc()
        Get
            Return strCuYearDesc
        End Get
        Set(ByVal value)
            strCuYearDesc = value
        End Set
    End Property

    Public Property CurrentYearToDateID()
        Get
            Return intCuYearToDateId
        End Get
        Set(ByVal value)
            intCuYearToDateId = value
        End Set
    End Property

    Public Property PnLRecordType()
        Get
            Return intPnLRecType
        End Get
        Set(ByVal value)
            intPnLRecType = value
        End Set
    End Property

    Public Property CorrespondYearStartDate()
        Get
            Return strCoStartDate
        End Get
        Set(ByVal value)
            strCoStartDate = value
        End Set
    End Property

    Public Property CorrespondYearEndDate()
        Get
            Return strCoEndDate
        End Get
        Set(ByVal value)
            strCoEndDate = value
        End Set
    End Property

    Public Property CorrespondYearReportDate()
        Get
            Return strCoReportDate
        End Get
        Set(ByVal value)
            strCoReportDate = value
        End Set
    End Property

    Public Property CorrespondYearId()
        Get
            Return intCoYearId
        End Get
        Set(ByVal value)
            intCoYearId = value
        End Set
    End Property

    Public Property CorrespondYearDesc()
        Get
            Return strCoYearDesc
        End Get
        Set(ByVal value)
            strCoYearDesc = value
        End Set
    End Property

    Public Property CorrespondYearToDateID()
        Get
            Return intCoYearToDateId
        End Get
        Set(ByVal value)
            intCoYearToDateId = value
        End Set
    End Property

    Public Property reportType()
        Get
            Return intReportType
        End Get
        Set(ByVal value)
            intReportType = value
        End Set
    End Property

    Public Property YearsInReport()
        Get
            Return intYrInRpt
        End Get
        Set(ByVal value)
            intYrInRpt = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the steps in a fixed order, because each step needs the columns filled by the one
    ''' before it. calBFBringForward adds up BalanceBF and Granted from calBFBalance and Exercised
    ''' and Lapsed from calTransaction. When the query returns no rows, every calculation is skipped
    ''' and prepareReport emits a zero placeholder layout instead.
    ''' </summary>
    Public Sub Main()

        getOptionWarrantData()
        If dtblMovement.Rows.Count > 0 Then
            ' Must come before the ratio call and the cal steps, which write into these columns by
            ' name; a DataRow assignment to a column that does not exist throws.
            addExtraColumns()

            ' In one-year mode the corresponding-year dates are passed as empty strings.
            If intYrInRpt > 1 Then 'current and correspoonding
                If intReportType = FinancialYearVariance.ReporType.OptionType Then 'option
                    clsMovementRatioNEP.CalculateConversionRatio(dtblMovement, _
                    "Option", strCuStartDate, strCuEndDate, strCuReportDate, _
                    strCoStartDate, strCoEndDate, strCoReportDate)
                Else
                    clsMovementRatioNEP.CalculateConversionRatio(dtblMovement, _
                    "Warrant", strCuStartDate, strCuEndDate, strCuReportDate, _
                    strCoStartDate, strCoEndDate, strCoReportDate)
                End If
            Else
                If intReportType = FinancialYearVariance.ReporType.OptionType Then 'option
                    clsMovementRatioNEP.CalculateConversionRatio(dtblMovement, _
                    "Option", strCuStartDate, strCuEndDate, strCuReportDate, _
                    "", "", "")
                Else
                    clsMovementRatioNEP.CalculateConversionRatio(dtblMovement, _
                    "Warrant", strCuStartDate, strCuEndDate, strCuReportDate, _
                    "", "", "")
                End If
            End If

            calBFBalance()
            calTransaction()
            calBFBringForward()
        End If

        prepareReport()
    End Sub

    ''' <summary>
    ''' Selects every security whose life overlaps the period: issued on or before the period end
    ''' and expiring on or after the period start. For example, a security expiring partway through
    ''' the year qualifies, while one that expired before the start does not. The TypeOfShareID
    ''' filter is 15 for the option report type and 16 otherwise.
    ''' </summary>
    Private Sub getOptionWarrantData()
        Dim strSQL As String = ""

        If intReportType = FinancialYearVariance.ReporType.OptionType Then
            ' TransDate is the earlier of ExpiryDate and the period end. The constant 1 AS YrInRpt
            ' tags these rows as current year.
            strSQL = "SELECT Options.ID, Name, IssueDate, ExpiryDate, NoOfOption, " & _
                  "OptionBalance, 1 AS YrInRpt, IIf(ExpiryDate > #" & strCuEndDate & "#, " & _
                  "#" & strCuEndDate & "#, ExpiryDate) AS TransDate FROM SubCategory INNER " & _
                  "JOIN Options ON SubCategory.ID = Options.SubCategoryID WHERE " & _
                  "IssueDate <= #" & strCuEndDate & "# AND ExpiryDate >= #" & strCuStartDate & _
                  "# AND TypeOfShareID = 15"
            If intYrInRpt > 1 Then
                ' The second SELECT tags its rows with 2. Because the tag differs, a security
                ' alive in both periods yields two rows rather than being merged by UNION.
                strSQL = strSQL & " UNION SELECT Options.ID, Name, IssueDate, " & _
                    "ExpiryDate, NoOfOption, OptionBalance, 2 AS YrInRpt, IIf(ExpiryDate > #" & strCoEndDate & "#, " & _
                    "#" & strCoEndDate & "#, ExpiryDate) AS TransDate FROM " & _
                    "SubCategory INNER JOIN Options ON SubCategory.ID = Options.SubCategoryID " & _
                    "WHERE IssueDate <= #" & strCoEndDate & "# AND ExpiryDate >= #" & _
                    strCoStartDate & "# AND TypeOfShareID = 15"
            End If
        Else
            strSQL = "SELECT Options.ID, Name, IssueDate, ExpiryDate, NoOfOption, " & _
                    "OptionBalance, 1 As YrInRpt, IIf(ExpiryDate > #" & strCuEndDate & "#, " & _
                    "#" & strCuEndDate & "#, ExpiryDate) AS TransDate FROM SubCategory INNER " & _
                    "JOIN Options ON SubCategory.ID = Options.SubCategoryID WHERE IssueDate " & _
                    "<= #" & strCuEndDate & "# AND ExpiryDate >= #" & strCuStartDate & "# AND " & _
                    "TypeOfShareID = 16"
            If intYrInRpt > 1 Then
                strSQL = strSQL & " UNION SELECT Options.ID, Name, IssueDate, " & _
                    "ExpiryDate, NoOfOption, OptionBalance, 2 AS YrInRpt, IIf(ExpiryDate > #" & strCoEndDate & "#, " & _
                    "#" & strCoEndDate & "#, ExpiryDate) AS TransDate FROM " & _
                    "SubCategory INNER JOIN Options ON SubCategory.ID = Options.SubCategoryID " & _
                    "WHERE IssueDate <= #" & strCoEndDate & "# AND ExpiryDate >= #" & _
                    strCoStartDate & "# AND TypeOfShareID = 16"
            End If
        End If

        ' Replaces any table loaded by an earlier call to Main.
        dtblMovement = clsLibrary.dtblMain(strSQL)

    End Sub

    ''' <summary>
    ''' The five movement columns are Int64 to match the Int64 total fields they are added into.
    ''' ExercisePrice and the four conversion-ratio columns are given no value anywhere else in this
    ''' class, but buildTable formats them.
    ''' </summary>
    Private Sub addExtraColumns()
        With dtblMovement
            .Columns.Add("ExercisePrice", GetType(Decimal))
            .Columns.Add("ActualConvRatioFrom", GetType(Integer))
            .Columns.Add("ActualConvRatioTo", GetType(Decimal))
            .Columns.Add("BestConvRatioFrom", GetType(Integer))
            .Columns.Add("BestConvRatioTo", GetType(Decimal))
            .Columns.Add("BalanceBF", GetType(Int64))
            .Columns.Add("Granted", GetType(Int64))
            .Columns.Add("Exercised", GetType(Int64))
            .Columns.Add("Lapsed", GetType(Int64))
            .Columns.Add("BalanceBringForward", GetType(Int64))
        End With
    End Sub

    ''' <summary>
    ''' Per-year totals shared with buildTable's Total rows. They are reset at the start of
    ''' calBFBalance, so a repeated Main does not carry old sums over.
    ''' </summary>
    Dim intCuTotalBalanceBF, intCoTotalBalanceBF As Int64
    Dim intCuTotalGranted, intCoTotalGranted As Int64
    ''' <summary>
    ''' Splits each row by issue date against its own year's start date. A security issued before
    ''' the start carries in a balance measured at the day before the start, and counts 0 as
    ''' granted. One issued on or after the start counts its whole NoOfOption as granted, with a
    ''' zero opening balance. Example: 1000 options issued in the period give BalanceBF 0 and
    ''' Granted 1000.
    ''' </summary>
    Private Sub calBFBalance()
        intCuTotalBalanceBF = 0 : intCoTotalBalanceBF = 0
        intCuTotalGranted = 0 : intCoTotalGranted = 0
        With dtblMovement
            For i = 0 To .Rows.Count - 1
                ' Any YrInRpt other than 1 falls to the else branch and is measured against the
                ' corresponding-year dates.
                If .Rows(i)("YrInRpt") = 1 Then
                    If CDate(.Rows(i)("IssueDate")) < CDate(strCuStartDate) Then
                        ' The cutoff is the day before the period start, formatted as dd MMM yyyy
                        ' for the SQL literal. Transactions on the start date itself are therefore
                        ' left out here and counted by calTransaction, whose range includes the
                        ' start date.
                        .Rows(i)("BalanceBF") = getBFBalance(.Rows(i)("ID"), _
                        .Rows(i)("NoOfOption"), Format(DateAdd("d", -1, strCuStartDate), "dd MMM yyyy"))
                        .Rows(i)("Granted") = 0

                    Else
                        .Rows(i)("BalanceBF") = 0
                        .Rows(i)("Granted") = .Rows(i)("NoOfOption")
                    End If
                    intCuTotalBalanceBF = intCuTotalBalanceBF + .Rows(i)("BalanceBF")
                    intCuTotalGranted = intCuTotalGranted + .Rows(i)("Granted")
                Else
                    If CDate(.Rows(i)("IssueDate")) < CDate(strCoStartDate) Then
                        .Rows(i)("BalanceBF") = getBFBalance(.Rows(i)("ID"), _
                         .Rows(i)("NoOfOption"), Format(DateAdd("d", -1, strCoStartDate), "dd MMM yyyy"))
                        .Rows(i)("Granted") = 0
                    Else
                        .Rows(i)("BalanceBF") = 0
                        .Rows(i)("Granted") = .Rows(i)("NoOfOption")
                    End If
                    intCoTotalBalanceBF = intCoTotalBalanceBF + .Rows(i)("BalanceBF")
                    intCoTotalGranted = intCoTotalGranted + .Rows(i)("Granted")

                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Opening balance equals shares granted minus everything exercised (OptionTrans) and redeemed
    ''' (OptionRedemption) up to strPreviousDate inclusive. Example: 1000 granted, 300 exercised and
    ''' 100 redeemed give 600. The two sums come back as two rows of one column and are added in the
    ''' loop.
    ''' </summary>
    Private Function getBFBalance(ByVal intID As Integer, ByVal intNoOfShare As Int64, _
    ByVal strPreviousDate As String) As Int64
        Dim dtblBFTrans As DataTable
        Dim k As Short
        Dim lngSumNoOfShare As Int64 = 0
        Dim strSQL As String

        ' UNION ALL keeps both rows even when the two sums are equal. With plain UNION, exercised
        ' 100 and redeemed 100 would collapse to a single row and the balance would come out 100
        ' too high. The IIf returns 0 for any sum that is not above zero, including when no rows
        ' match.
        strSQL = "SELECT IIf(SUM(OptionTrans.NoOfCovOption) > 0, SUM(OptionTrans.NoOfCovOption), 0) AS SumData FROM OptionTrans " & _
           "WHERE OptionID = " & intID & " AND TransDate <= #" & strPreviousDate & "# " & _
           "UNION ALL SELECT IIf(SUM(OptionRedemption.NoOfOption) > 0, SUM(OptionRedemption.NoOfOption), 0) AS SumData " & _
           "FROM OptionRedemption WHERE OptionID = " & intID & " AND TransDate <= #" & _
           strPreviousDate & "#"
        dtblBFTrans = clsLibrary.dtblMain(strSQL)

        With dtblBFTrans
            For k = 0 To .Rows.Count - 1
                lngSumNoOfShare = lngSumNoOfShare + .Rows(k)("SumData")
            Next
        End With

        ' Int64 arithmetic throughout, so large share counts do not overflow an Integer.
        getBFBalance = intNoOfShare - lngSumNoOfShare

    End Function

    Dim intCuTotalExercise, intCoTotalExercise As Int64
    Dim intCuLapse, intCoLapse As Int64
    ''' <summary>
    ''' Fills in-period exercises and lapses for each row using its own year's start and end dates,
    ''' both ends inclusive. Both are stored as negative numbers (see getExercised), so the totals
    ''' built here are negative or zero.
    ''' </summary>
    Private Sub calTransaction()
        intCuTotalExercise = 0 : intCoTotalExercise = 0
        intCuLapse = 0 : intCoLapse = 0
        With dtblMovement
            For i = 0 To .Rows.Count - 1
                If .Rows(i)("YrInRpt") = 1 Then
                    .Rows(i)("Exercised") = getExercised(.Rows(i)("ID"), _
                    strCuStartDate, strCuEndDate)
                    .Rows(i)("Lapsed") = getLapsed(.Rows(i)("ID"), _
                    strCuStartDate, strCuEndDate)
                    intCuTotalExercise = intCuTotalExercise + .Rows(i)("Exercised")
                    intCuLapse = intCuLapse + .Rows(i)("Lapsed")
                Else
                    .Rows(i)("Exercised") = getExercised(.Rows(i)("ID"), _
                    strCoStartDate, strCoEndDate)
                    .Rows(i)("Lapsed") = getLapsed(.Rows(i)("ID"), _
                    strCoStartDate, strCoEndDate)
                    intCoTotalExercise = intCoTotalExercise + .Rows(i)("Exercised")
                    intCoLapse = intCoLapse + .Rows(i)("Lapsed")
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The function's return variable starts at 0, so getExercised - lngTemp returns the negated
    ''' in-period sum. For example, 200 exercised returns -200, which calBFBringForward can simply
    ''' add.
    ''' </summary>
    Private Function getExercised(ByVal intID As Integer, ByVal strStartDate As String, _
    ByVal strEndDate As String) As Int64
        Dim lngTemp As Int64
        Dim strSQL As String

        strSQL = "SELECT IIf(SUM(NoOfCovOption) > 0, SUM(NoOfCovOption), 0) FROM OptionTrans " & _
        "WHERE OptionID = " & intID & " AND TransDate >= #" & strStartDate & _
        "# AND TransDate <= #" & strEndDate & "#"
        ' The IIf in the query returns 0 for any sum that is not above zero, including when there
        ' are no transactions in the range.
        lngTemp = clsLibrary.SelectInt64FromDB(strSQL)

        getExercised = getExercised - lngTemp

    End Function

    ''' <summary>
    ''' Same pattern as getExercised, applied to OptionRedemption. It returns minus the options
    ''' redeemed within the inclusive date range, for example -50 for 50 redeemed.
    ''' </summary>
    Private Function getLapsed(ByVal intID As Integer, ByVal strStartDate As String, _
    ByVal strEndDate As String) As Int64
        Dim lngTemp As Int64
        Dim strSQL As String

        strSQL = "SELECT IIf(SUM(NoOfOption) > 0, SUM(NoOfOption), 0) FROM OptionRedemption " & _
        "WHERE OptionID = " & intID & " AND TransDate >= #" & strStartDate & _
        "# AND TransDate <= #" & strEndDate & "#"
        lngTemp = clsLibrary.SelectInt64FromDB(strSQL)

        getLapsed = getLapsed - lngTemp

    End Function


    Dim intCuTotalBalanceBringFW, intCoTotalBalanceBringFW As Int64
    ''' <summary>
    ''' Closing balance equals opening plus granted plus exercised plus lapsed. Exercised and lapsed
    ''' are already negative, so adding them subtracts. Example: 600 + 0 + (-200) + (-50) = 350, and
    ''' a grant made in the period with no activity gives 0 + 1000 + 0 + 0 = 1000. Both branches use
    ''' the same formula and differ only in which year's total they update.
    ''' </summary>
    Private Sub calBFBringForward()
        intCuTotalBalanceBringFW = 0 : intCoTotalBalanceBringFW = 0
        With dtblMovement
            For i = 0 To .Rows.Count - 1
                If .Rows(i)("YrInRpt") = 1 Then
                    .Rows(i)("BalanceBringForward") = .Rows(i)("BalanceBF") + .Rows(i)("Granted") + _
                    .Rows(i)("Exercised") + .Rows(i)("Lapsed")

                    intCuTotalBalanceBringFW = intCuTotalBalanceBringFW + .Rows(i)("BalanceBringForward")
                Else
                    .Rows(i)("BalanceBringForward") = .Rows(i)("BalanceBF") + .Rows(i)("Granted") + _
                    .Rows(i)("Exercised") + .Rows(i)("Lapsed")

                    intCoTotalBalanceBringFW = intCoTotalBalanceBringFW + .Rows(i)("BalanceBringForward")
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Holds the finished report table once Main returns.
    ''' </summary>
    Public dtblReport As DataTable
    ''' <summary>
    ''' Produces one of two layouts. When the working table has rows, buildTable builds one or two
    ''' sections from the data and the total fields. When it has none, each section is written by
    ''' hand with a "-" detail row and all-zero figures, so the output keeps the same shape: a Title
    ''' row, a header row, one detail row and a Total row per year.
    ''' </summary>
    Private Sub prepareReport()
        ' This builder is used only in the no-rows branch; buildTable creates its own.
        objBuildDataTable = New clsBuildDataTable
        With dtblMovement
            If .Rows.Count > 0 Then
                If intYrInRpt > 1 Then
                    dtblReport = buildTable(strCuStartDate, strCuEndDate, 2, _
                    strCoStartDate, strCoEndDate)
                Else
                    dtblReport = buildTable(strCuStartDate, strCuEndDate, 1)
                End If
            Else
                With objBuildDataTable
                    If intYrInRpt > 1 Then

                        ' The last AddDtReportRow argument marks the row kind ("Title", "Total" or
                        ' blank for a detail row). The headers use the same column captions as
                        ' buildTable.
                        .BuildDataTable()
                        If intReportType = FinancialYearVariance.ReporType.OptionType Then
                            ' The title names the period end date of the section it introduces.
                            .AddDtReportRow("Movement in option for the period ended " & _
                            strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        Else
                            .AddDtReportRow("Movement in warrant for the period ended " & _
                            strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        End If

                        .AddDtReportRow("Type of securities", "Grant date", "Expiry date", _
                        "Exercise price", "Conversion Ratio at end of period", _
                        "Best Conversion Ratio", "As at " & strCuStartDate, "Granted", _
                        "Exercised", "Lapsed", "As at " & strCuEndDate, "", "Title")
                        .AddDtReportRow("-", "-", "-", "0", "-", "-", _
                                    "0", "0", "0", "0", "0", "", "")
                        .AddDtReportRow("", "", "", "", "", "", _
                            "0", "0", "0", "0", "0", "", "Total")

                        ' The second placeholder section repeats the layout for the corresponding
                        ' year, using its own start and end dates in the "As at" headers.
                        If intReportType = FinancialYearVariance.ReporType.OptionType Then
                            .AddDtReportRow("Movement in option for the period ended " & _
                            strCoEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        Else
                            .AddDtReportRow("Movement in warrant for the period ended " & _
                            strCoEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        End If

                        .AddDtReportRow("Type of securities", "Grant date", "Expiry date", _
                        "Exercise price", "Conversion Ratio at end of period", _
                        "Best Conversion Ratio", "As at " & strCoStartDate, "Granted", _
                        "Exercised", "Lapsed", "As at " & strCoEndDate, "", "Title")
                        .AddDtReportRow("-", "-", "-", "0", "-", "-", _
                                    "0", "0", "0", "0", "0", "", "")
                        .AddDtReportRow("", "", "", "", "", "", _
                            "0", "0", "0", "0", "0", "", "Total")

                        ' The table reference is taken before DisposeDataTable is called on the
                        ' builder.
                        dtblReport = .theDataTable
                        .DisposeDataTable()

                    Else

                        ' One-year placeholder: a single section built from the current-year
                        ' dates.
                        .BuildDataTable()
                        If intReportType = FinancialYearVariance.ReporType.OptionType Then
                            .AddDtReportRow("Movement in option for the period ended " & _
                            strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        Else
                            .AddDtReportRow("Movement in warrant for the period ended " & _
                            strCuEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                        End If

                        .AddDtReportRow("Type of securities", "Grant date", "Expiry date", _
                        "Exercise price", "Conversion Ratio at end of period", _
                        "Best Conversion Ratio", "As at " & strCuStartDate, "Granted", _
                        "Exercised", "Lapsed", "As at " & strCuEndDate, "", "Title")
                        .AddDtReportRow("-", "-", "-", "0", "-", "-", _
                                    "0", "0", "0", "0", "0", "", "")
                        .AddDtReportRow("", "", "", "", "", "", _
                            "0", "0", "0", "0", "0", "", "Total")

                        dtblReport = .theDataTable
                        .DisposeDataTable()

                    End If
                End With
            End If
        End With
    End Sub

    Dim objBuildDataTable As clsBuildDataTable
    ''' <summary>
    ''' Writes intYrInTable sections. Section 1 uses strStartDate/strEndDate and the current-year
    ''' totals; section 2 uses strCoStart/strCoEnd and the corresponding-year totals. The optional
    ''' parameters matter only when intYrInTable is 2, and a value of 1 produces just the first
    ''' section.
    ''' </summary>
    Private Function buildTable(ByVal strStartDate As String, ByVal strEndDate As String, _
    ByVal intYrInTable As Short, Optional ByVal strCoStart As String = "", _
    Optional ByVal strCoEnd As String = "") As DataTable
        Dim drFind() As DataRow
        Dim j As Integer

        objBuildDataTable = New clsBuildDataTable
        objBuildDataTable.BuildDataTable()
        With objBuildDataTable

            Dim i As Short
            ' The loop counter also serves as the YrInRpt value to filter on, so section i lists
            ' exactly the rows tagged i.
            For i = 1 To intYrInTable
                If i = 1 Then
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then
                        .AddDtReportRow("Movement in option for the period ended " & _
                        strEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    Else
                        .AddDtReportRow("Movement in warrant for the period ended " & _
                        strEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    End If

                    ' The "As at" captions carry the opening date (period start) and the closing
                    ' date (period end) for the balance columns.
                    .AddDtReportRow("Type of securities", "Grant date", _
                    "Expiry date", "Exercise price", "Conversion Ratio " & _
                    "at end of period", "Best Conversion Ratio", _
                    "As at " & strStartDate, "Granted", _
                    "Exercised", "Lapsed", "As at " & strEndDate, "", "Title")

                    ' Builds a filter such as "YrInRpt = 1". Rows come back in the order
                    ' DataTable.Select returns them, with no explicit sort.
                    drFind = dtblMovement.Select("YrInRpt = " & i)
                    For j = 0 To drFind.Length - 1
                        ' Exercise price is shown to 4 decimals, and each ratio as "from : to"
                        ' with the to part at 6 decimals. The five count columns follow, and
                        ' Exercised and Lapsed are passed on as the negative values stored in the
                        ' row.
                        .AddDtReportRow(drFind(j)("Name"), clsLibrary.formatDate(drFind(j)("IssueDate")), _
                        clsLibrary.formatDate(drFind(j)("ExpiryDate")), _
                        clsReportLibrary.formatDecimal(drFind(j)("ExercisePrice"), 4), _
                        clsReportLibrary.formatInteger(drFind(j)("ActualConvRatioFrom")) & _
                        " : " & clsReportLibrary.formatDecimal(drFind(j)("ActualConvRatioTo"), 6), _
                        clsReportLibrary.formatInteger(drFind(j)("BestConvRatioFrom")) & _
                        " : " & clsReportLibrary.formatDecimal(drFind(j)("BestConvRatioTo"), 6), _
                        clsReportLibrary.formatInteger(drFind(j)("BalanceBF")), _
                    clsReportLibrary.formatInteger(drFind(j)("Granted")), _
                    clsReportLibrary.formatInteger(drFind(j)("Exercised")), _
                    clsReportLibrary.formatInteger(drFind(j)("Lapsed")), _
                                        clsReportLibrary.formatInteger(drFind(j)("BalanceBringForward")), _
                                        "", "")
                    Next

                    ' The Total row reads the class-level sums built by the cal methods instead of
                    ' re-adding drFind. This is only valid after Main's calculation steps have
                    ' run, which holds because prepareReport calls buildTable only when rows
                    ' exist.
                    .AddDtReportRow("", "", "", "", "", "", _
                                    clsReportLibrary.formatInteger(intCuTotalBalanceBF), _
                                    clsReportLibrary.formatInteger(intCuTotalGranted), _
                                    clsReportLibrary.formatInteger(intCuTotalExercise), _
                                    clsReportLibrary.formatInteger(intCuLapse), _
                                    clsReportLibrary.formatInteger(intCuTotalBalanceBringFW), _
                                    "", "Total")

                Else
                    If intReportType = FinancialYearVariance.ReporType.OptionType Then
                        .AddDtReportRow("Movement in option for the period ended " & _
                        strCoEnd, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    Else
                        .AddDtReportRow("Movement in warrant for the period ended " & _
                        strCoEnd, "", "", "", "", "", "", "", "", "", "", "", "Title")
                    End If

                    .AddDtReportRow("Type of securities", "Grant date", _
                    "Expiry date", "Exercise price", "Conversion Ratio " & _
                    "at end of period", "Best Conversion Ratio", _
                    "As at " & strCoStart, "Granted", _
                    "Exercised", "Lapsed", "As at " & strCoEnd, "", "Title")

                    ' Same filter for the corresponding year, "YrInRpt = 2".
                    drFind = dtblMovement.Select("YrInRpt = " & i)
                    For j = 0 To drFind.Length - 1
                        .AddDtReportRow(drFind(j)("Name"), clsLibrary.formatDate(drFind(j)("IssueDate")), _
                        clsLibrary.formatDate(drFind(j)("ExpiryDate")), _
                            clsReportLibrary.formatDecimal(drFind(j)("ExercisePrice"), 4), _
                                  clsReportLibrary.formatInteger(drFind(j)("ActualConvRatioFrom")) & _
                                  " : " & clsReportLibrary.formatDecimal(drFind(j)("ActualConvRatioTo"), 6), _
                                  clsReportLibrary.formatInteger(drFind(j)("BestConvRatioFrom")) & _
                                  " : " & clsReportLibrary.formatDecimal(drFind(j)("BestConvRatioTo"), 6), _
                            clsReportLibrary.formatInteger(drFind(j)("BalanceBF")), _
                            clsReportLibrary.formatInteger(drFind(j)("Granted")), _
                            clsReportLibrary.formatInteger(drFind(j)("Exercised")), _
                            clsReportLibrary.formatInteger(drFind(j)("Lapsed")), _
                                                  clsReportLibrary.formatInteger(drFind(j)("BalanceBringForward")), _
                                                  "", "")
                    Next

                    ' Corresponding-year totals, gathered from rows tagged YrInRpt 2.
                    .AddDtReportRow("", "", "", "", "", "", _
                                    clsReportLibrary.formatInteger(intCoTotalBalanceBF), _
                                    clsReportLibrary.formatInteger(intCoTotalGranted), _
                                    clsReportLibrary.formatInteger(intCoTotalExercise), _
                                    clsReportLibrary.formatInteger(intCoLapse), _
                                    clsReportLibrary.formatInteger(intCoTotalBalanceBringFW), _
                                    "", "Total")
                End If
            Next
            ' The result is taken from the builder before it is disposed.
            buildTable = .theDataTable()
            .DisposeDataTable()
        End With
    End Function
End Class
