''' <summary>
''' Works out an average market price for each option or warrant transaction (types 13, 14, 15, 16,
''' 20 and 21) and writes it into the MarketPrice column of the caller's transaction table.
''' MarketPriceMain picks those rows, groups them by ShareId and, for each share, builds a table of
''' daily prices from MarketPriceDaily, scaled by any share revisions found through getReviseData,
''' buildMarketPriceDataTable, RevisedMarketPriceStatement and marketPriceEndStatement.
''' FillMarketPrice or FillMarketPriceRI then averages FinalMarketPrice over a date window per
''' transaction and stores the result at row RowNo - 1. No state is kept between calls; dates travel
''' as strings and are put into Access-style #...# literals.
''' </summary>
Public Class clsAvergareMarketPrice

#Region "Market Price - Weighted Average Method"
    ''' <summary>
    ''' Handles transaction types 13, 14, 15, 16, 20 and 21 only. When blnRI is set,
    ''' FillMarketPriceRI is used whether or not comparative dates are given; otherwise
    ''' FillMarketPrice is used.
    ''' </summary>
    Public Sub MarketPriceMain(ByVal blnRI As Boolean, ByVal objDataTable As DataTable, ByVal intMrkPriceCalMethod As Int16, _
                               ByVal strCrStartDate As String, ByVal strCrEndDate As String, ByVal strCrReportDate As String, _
                               Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "")
        Dim dr As DataRow()
        Dim drTemp As DataRow()
        Dim dtTemp As DataTable
        Dim dtTemp1 As DataTable
        Dim intTemp As Integer
        Dim i As Integer = 0
        Dim strSql As String = ""
        Dim strArray() As String

        ' Sorting by ShareId puts all rows of one share next to each other, which the
        ' duplicate-skipping loop below depends on.
        dr = objDataTable.Select("TransType = 13 or TransType = 14 or TransType = 15 or TransType = 16 or TransType = 20 Or TransType = 21", "ShareId")
        If dr.Length > 0 Then
            'Buy, BuyBack, Revise, Fixin, Lapse, Exercise
            dtTemp = prepareDataTable(blnRI, dr)
            ' Builds a space-separated list of distinct ShareIds. A new id is added only when it
            ' differs from the previous row's id, so sorted input such as 7, 7, 9 gives "7 9 ".
            With dtTemp
                For intTemp = 0 To .Rows.Count - 1
                    If intTemp = 0 Then
                        strSql &= .Rows(intTemp).Item("ShareId") & " "
                        i = .Rows(intTemp).Item("ShareId")
                    Else
                        If .Rows(intTemp).Item("ShareId") <> i Then
                            strSql &= .Rows(intTemp).Item("ShareId") & " "
                            i = .Rows(intTemp).Item("ShareId")
                        End If
                    End If
                Next
            End With
            ' The list is never empty here because at least one row was selected, so dropping the
            ' trailing space is always possible.
            strSql = strSql.Remove(strSql.Length - 1, 1)
            ' Trim and Split turn the list into one string per share, in ascending ShareId order.
            strArray = Split(Trim(strSql), " ")

            ' Each share gets its own price table, because revision adjustments are looked up per
            ' ShareId.
            For intTemp = 0 To strArray.Length - 1
                ' The rows come from the copied table, so RowNo still points back to the matching
                ' row of objDataTable when the fill routines write the price.
                drTemp = dtTemp.Select("ShareId = " & strArray(intTemp))

                ' With no comparative start date, only the current period is priced. Otherwise the
                ' price table covers both periods and each transaction picks its period by its
                ' TransDate.
                If strCoStartDate = "" Then
                    dtTemp1 = prepareMarketPrice(drTemp, strArray(intTemp), strCrStartDate, strCrEndDate, strCrReportDate)
                    If Not blnRI Then
                        FillMarketPrice(objDataTable, intMrkPriceCalMethod, drTemp, dtTemp1, strCrStartDate, strCrEndDate)
                    Else
                        'Right Issue
                        FillMarketPriceRI(objDataTable, intMrkPriceCalMethod, drTemp, dtTemp1, strCrStartDate, strCrEndDate)
                    End If
                Else
                    ' In comparative mode, prepareMarketPrice also starts the revision lookup at
                    ' the comparative start date, so revisions issued in the earlier period still
                    ' scale prices.
                    dtTemp1 = prepareMarketPrice(drTemp, strArray(intTemp), strCrStartDate, strCrEndDate, strCrReportDate, strCoStartDate, strCoEndDate, strCoReportDate)
                    If blnRI Then
                        FillMarketPriceRI(objDataTable, intMrkPriceCalMethod, drTemp, dtTemp1, strCrStartDate, strCrEndDate, strCoStartDate, strCoEndDate)
                    Else
                        FillMarketPrice(objDataTable, intMrkPriceCalMethod, drTemp, dtTemp1, strCrStartDate, strCrEndDate, strCoStartDate, strCoEndDate)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns a new table holding copies of the columns the pricing steps read, in the order of
    ''' the selected rows. The source rows must have every column copied here, plus ShareStartDate
    ''' and RISub when blnRI is set, or the copy fails.
    ''' </summary>
    Private Function prepareDataTable(ByVal blnRI As Boolean, ByVal dr() As DataRow) As DataTable
        'this datatable is to pre-arrange all trans in 1 dt for the whole company, look for shareId first and followed by original quantity and cum qty
        Dim dt As New DataTable
        ' The RI-only columns are added only when needed, so FillMarketPriceRI is the only reader
        ' of ShareStartDate and RISub.
        With dt.Columns
            .Add("TransId", Type.GetType("System.Int32"))
            .Add("TransDate", Type.GetType("System.DateTime"))
            .Add("TransType", Type.GetType("System.Int32"))
            .Add("ShareId", Type.GetType("System.Int32"))
            .Add("ShareCategory", Type.GetType("System.String"))
            .Add("ShareExpiryDate", Type.GetType("System.DateTime"))
            .Add("ShareIssueDate", Type.GetType("System.DateTime"))
            .Add("CRYdays", Type.GetType("System.Int32"))
            .Add("CRYdaysTotal", Type.GetType("System.Int32"))
            .Add("PRYdays", Type.GetType("System.Int32"))
            .Add("PRYdaysTotal", Type.GetType("System.Int32"))
            If blnRI Then
                .Add("ShareStartDate", Type.GetType("System.DateTime"))
                .Add("RISub", Type.GetType("System.Boolean"))
            End If
            .Add("RowNo", Type.GetType("System.Int32"))
        End With
        ' Rows.Add() with no arguments appends an empty row, so row intTemp of the new table
        ' always matches element intTemp of dr.
        With dt
            Dim intTemp As Integer
            For intTemp = 0 To dr.Length - 1
                .Rows.Add()
                .Rows(intTemp).Item("TransId") = dr(intTemp).Item("TransId")
                .Rows(intTemp).Item("TransDate") = dr(intTemp).Item("TransDate")
                .Rows(intTemp).Item("TransType") = dr(intTemp).Item("TransType")
                .Rows(intTemp).Item("ShareId") = dr(intTemp).Item("ShareId")
                .Rows(intTemp).Item("ShareCategory") = dr(intTemp).Item("ShareCategory")
                .Rows(intTemp).Item("ShareExpiryDate") = dr(intTemp).Item("ShareExpiryDate")
                .Rows(intTemp).Item("ShareIssueDate") = dr(intTemp).Item("ShareIssueDate")
                .Rows(intTemp).Item("CRYdays") = dr(intTemp).Item("CRYdays")
                .Rows(intTemp).Item("CRYdaysTotal") = dr(intTemp).Item("CRYdaysTotal")
                .Rows(intTemp).Item("PRYdays") = dr(intTemp).Item("PRYdays")
                .Rows(intTemp).Item("PRYdaysTotal") = dr(intTemp).Item("PRYdaysTotal")
                If blnRI Then
                    .Rows(intTemp).Item("ShareStartDate") = dr(intTemp).Item("ShareStartDate")
                    .Rows(intTemp).Item("RISub") = dr(intTemp).Item("RISub")
                End If
                ' RowNo is copied unchanged. The fill routines treat it as the 1-based position of
                ' the transaction in the caller's table.
                .Rows(intTemp).Item("RowNo") = dr(intTemp).Item("RowNo")
            Next
        End With
        Return dt
    End Function

    ''' <summary>
    ''' Returns the daily price table for one share. The revision rows found for the share decide
    ''' how many RevisedN factor columns the price query gets.
    ''' </summary>
    Private Function prepareMarketPrice(ByVal dr() As DataRow, ByVal intID As Integer, _
                               ByVal strCrStartDate As String, ByVal strCrEndDate As String, ByVal strCrReportDate As String, _
                               Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "") As DataTable
        'get all the price adjustments in due course
        Dim dtReviseData As DataTable
        Dim dtTemp As DataTable
        Dim strType As String = ""
        ' The first row alone decides the kind: types 13, 15 and 20 are read as options, any other
        ' type as a warrant. This choice selects both the revision tables and the column names
        ' read later.
        If dr(0).Item("TransType") = 13 Or dr(0).Item("TransType") = 15 Or dr(0).Item("TransType") = 20 Then
            strType = "Option"
        Else
            strType = "Warrant"
        End If
        ' The revision window always ends at the current report date. It starts at the current
        ' start date, or at the comparative start date when one is given.
        If strCoStartDate = "" Then
            dtReviseData = getReviseData(intID, dr(0).Item("TransType"), strCrStartDate, strCrReportDate)
            dtTemp = buildMarketPriceDataTable(strCrStartDate, strCrEndDate, intID, dtReviseData, strType)
        Else
            dtReviseData = getReviseData(intID, dr(0).Item("TransType"), strCoStartDate, strCrReportDate)
            dtTemp = buildMarketPriceDataTable(strCrStartDate, strCrEndDate, intID, dtReviseData, strType, strCoStartDate, strCoEndDate)
        End If

        Return dtTemp
    End Function

    ''' <summary>
    ''' Returns the ordinary-share issues that carry a revision for this option or warrant between
    ''' the two dates inclusive, ordered by issue date. Their order sets the numbering of the
    ''' Revised1..N columns.
    ''' </summary>
    Private Function getReviseData(ByVal intID As Integer, ByVal intTypeID As Integer, ByVal strStartDate As String, ByVal strEndDate As String) As DataTable
        Dim strSql As String = ""
        ' Options link to revisions directly through ShareRevisionOption.OptionID. The result
        ' columns are ID, IssueDate and OptionID.
        If intTypeID = 13 Or intTypeID = 15 Or intTypeID = 20 Then
            strSql = "SELECT OrdShare.ID, OrdShare.IssueDate, ShareRevisionOption.OptionID " & _
                "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                "WHERE ShareRevisionOption.OptionID = " & intID & " AND OrdShare.IssueDate >= #" & strStartDate & "# AND OrdShare.IssueDate <= #" & strEndDate & "# ORDER BY OrdShare.IssueDate"
        Else
            ' Warrants link through their sub-category, so ShareRevisionWarrant is joined to
            ' Options on WarrantSubCatID. Both ID columns come back, and buildMarketPriceDataTable
            ' reads them under the names "Options.ID" and "OrdShare.ID".
            strSql = "SELECT OrdShare.ID, OrdShare.IssueDate, Options.ID " & _
                "FROM (OrdShare INNER JOIN ShareRevisionWarrant ON OrdShare.ID = ShareRevisionWarrant.OrdShareID) INNER JOIN Options ON ShareRevisionWarrant.WarrantSubCatID = Options.SubCategoryID " & _
                "WHERE Options.ID = " & intID & " AND OrdShare.IssueDate >= #" & strStartDate & "# AND OrdShare.IssueDate <= #" & strEndDate & "# ORDER BY OrdShare.IssueDate"
        End If
        ' The query result table from clsLibrary.dtblMain is returned unchanged. An empty table
        ' means no revision factors are applied.
        Dim dt As DataTable = clsLibrary.dtblMain(strSql)
        Return dt
    End Function

    ''' <summary>
    ''' Builds and runs one SELECT over MarketPriceDaily. Each revision row becomes a column
    ''' RevisedN, and FinalMarketPrice is MarketPrice times all of those columns. For example, with
    ''' two revisions and a day before only the first revision's issue date, Revised1 might be 0.5
    ''' and Revised2 1, so a MarketPrice of 2.00 gives a FinalMarketPrice of 1.00.
    ''' </summary>
    Private Function buildMarketPriceDataTable(ByVal strCrStartDate As String, ByVal strCrEndDate As String, ByVal intID As Integer, ByVal objReviseDataTable As DataTable, ByVal strType As String, _
                                      Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "") As DataTable
        'create a datatable to store the data for each option of datatable
        Dim intMaxRow As Integer = objReviseDataTable.Rows.Count
        Dim strSql As String = ""
        Dim intCount As Integer
        Dim objDataTable As DataTable
        ' The four branches differ only in the revision column names read (option or warrant) and
        ' the period mode passed on (1 = current only, 2 = current plus comparative).
        If strCoStartDate = "" Then
            If strType = "Option" Then
                strSql = "SELECT a.PriceDate, a.MarketPrice, "
                If intMaxRow > 0 Then
                    For intCount = 0 To intMaxRow - 1
                        objDataTable = objReviseDataTable
                        ' Each RevisedN fragment ends with ", ", so marketPriceEndStatement can
                        ' always append its product column next. With no revisions the select list
                        ' is just PriceDate, MarketPrice and FinalMarketPrice.
                        strSql &= RevisedMarketPriceStatement(strType, objDataTable.Rows(intCount).Item("OptionID"), objDataTable.Rows(intCount).Item("ID")) & " AS Revised" & intCount + 1 & ", "
                        objDataTable = Nothing
                    Next
                End If
                strSql = marketPriceEndStatement(strSql, intMaxRow, strCrStartDate, strCrEndDate, 1)
            Else
                strSql = "SELECT a.PriceDate, a.MarketPrice, "
                If intMaxRow > 0 Then
                    For intCount = 0 To intMaxRow - 1
                        objDataTable = objReviseDataTable
                        ' Warrant revision rows are read by the qualified column names the warrant
                        ' query returns.
                        strSql &= RevisedMarketPriceStatement(strType, objDataTable.Rows(intCount).Item("Options.ID"), objDataTable.Rows(intCount).Item("OrdShare.ID")) & " AS Revised" & intCount + 1 & ", "
                        objDataTable = Nothing
                    Next
                End If
                strSql = marketPriceEndStatement(strSql, intMaxRow, strCrStartDate, strCrEndDate, 1)
            End If
        Else
            If strType = "Option" Then
                strSql = "SELECT a.PriceDate, a.MarketPrice, "
                If intMaxRow > 0 Then
                    For intCount = 0 To intMaxRow - 1
                        objDataTable = objReviseDataTable
                        strSql &= RevisedMarketPriceStatement(strType, objDataTable.Rows(intCount).Item("OptionID"), objDataTable.Rows(intCount).Item("ID")) & " AS Revised" & intCount + 1 & ", "
                        objDataTable = Nothing
                    Next
                End If
                ' Mode 2 makes the WHERE clause accept trading days from either the comparative or
                ' the current range.
                strSql = marketPriceEndStatement(strSql, intMaxRow, strCrStartDate, strCrEndDate, 2, strCoStartDate, strCoEndDate)
            Else
                strSql = "SELECT a.PriceDate, a.MarketPrice, "
                If intMaxRow > 0 Then
                    For intCount = 0 To intMaxRow - 1
                        objDataTable = objReviseDataTable
                        strSql &= RevisedMarketPriceStatement(strType, objDataTable.Rows(intCount).Item("Options.ID"), objDataTable.Rows(intCount).Item("OrdShare.ID")) & " AS Revised" & intCount + 1 & ", "
                        objDataTable = Nothing
                    Next
                End If
                strSql = marketPriceEndStatement(strSql, intMaxRow, strCrStartDate, strCrEndDate, 2, strCoStartDate, strCoEndDate)
            End If

        End If
        Dim dt As DataTable = clsLibrary.dtblMain(strSql)
        Return dt
    End Function

    ''' <summary>
    ''' Returns a SQL expression that is evaluated for each price row. It gives the revision's
    ''' market-price factor when the revision's share issue date falls after that price date, and 1
    ''' otherwise, so only prices from before a revision are scaled.
    ''' </summary>
    Private Function RevisedMarketPriceStatement(ByVal strType As String, ByVal intID As Integer, ByVal intOrdID As Integer) As String
        Dim strSql As String = ""
        If strType = "Option" Then
            ' Both subqueries pick one revision by option id and ordinary-share id, so each should
            ' return a single value for the IIf.
            strSql = "IIf((SELECT IssueDate FROM ShareRevisionOption INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID WHERE OptionID = " & intID & " AND OrdShareID = " & intOrdID & ") > a.PriceDate," & _
                    "(SELECT OptionsMktPrice FROM ShareRevisionOption INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID WHERE OptionID = " & intID & " AND OrdShareID = " & intOrdID & "),1)"
        Else
            ' Warrant factors come from WarrantMktPrice, matched through the warrant sub-category,
            ' in the same way as the option branch.
            strSql = "IIf((SELECT OrdShare.IssueDate FROM (ShareRevisionWarrant INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID) " & _
                                                "INNER JOIN Options ON ShareRevisionWarrant.WarrantSubCatID = Options.SubCategoryID " & _
                                                "WHERE Options.ID = " & intID & " AND ShareRevisionWarrant.OrdShareID = " & intOrdID & ") > a.PriceDate, " & _
                    "(SELECT WarrantMktPrice FROM (ShareRevisionWarrant INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID) " & _
                                                "INNER JOIN Options ON ShareRevisionWarrant.WarrantSubCatID = Options.SubCategoryID " & _
                                                "WHERE Options.ID = " & intID & " AND ShareRevisionWarrant.OrdShareID = " & intOrdID & "),1)"
        End If
        Return strSql
    End Function

    ''' <summary>
    ''' Finishes the SELECT. It appends the product column and the source table, and limits rows to
    ''' trading days in the chosen ranges, ordered by date.
    ''' </summary>
    Private Function marketPriceEndStatement(ByVal strSelectCmd As String, ByVal intExtraColumn As Integer, ByVal strCrStartDate As String, ByVal strCrEndDate As String, ByVal intYear As Int16, Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "") As String
        'close the strSql
        strSelectCmd &= "(a.MarketPrice"
        ' intExtraColumn must equal the number of RevisedN columns already added, so that each
        ' Revised1..N name refers to an existing column. For example, 3 gives
        ' (a.MarketPrice*Revised1*Revised2*Revised3).
        If intExtraColumn > 0 Then
            For intCount As Integer = 1 To intExtraColumn
                strSelectCmd &= "*Revised" & intCount
            Next
        End If
        strSelectCmd &= ") AS FinalMarketPrice FROM MarketPriceDaily AS a "
        ' Mode 1 keeps only the current range. Any other value keeps trading days from either
        ' range, so one table serves transactions from both years.
        If intYear = 1 Then 'current
            strSelectCmd &= "WHERE a.PriceDate >= #" & strCrStartDate & "# AND a.PriceDate <= #" & strCrEndDate & "# AND a.TradingDay = True ORDER BY a.PriceDate"
        Else 'everything
            strSelectCmd &= "WHERE (a.TradingDay = Yes AND a.PriceDate >= #" & strCoStartDate & "# AND a.PriceDate <= #" & strCoEndDate & "#) OR (a.TradingDay = Yes AND a.PriceDate >= #" & strCrStartDate & "# AND a.PriceDate <= #" & strCrEndDate & "#) ORDER BY a.PriceDate"
        End If
        Return strSelectCmd
    End Function

    ''' <summary>
    ''' For each transaction row, works out a date window, averages FinalMarketPrice over the price
    ''' rows inside it, and writes the average to the caller's row RowNo - 1.
    ''' </summary>
    Private Sub FillMarketPrice(ByVal objDataTable As DataTable, ByVal intMrkPriceCalMethod As Int16, ByVal dr() As DataRow, ByVal objMPDataTable As DataTable, ByVal strCrStartDate As String, ByVal strCrEndDate As String _
                               , Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "")
        Dim dInputData As Decimal = 0
        Dim drTemp() As DataRow
        Dim dEndDate As Date
        Dim dStartingDate As Date
        Dim i As Integer
        Dim strEndDate As String
        Dim dReportDate As String

        For intCount As Integer = 0 To dr.Length - 1
            'Get the Average Price 
            If intMrkPriceCalMethod = 0 Then 'AverageMarketPrice(WeightedAverage)
                'a.	sequence of the share buy according to share type (e.g. share type 1 buy below) 
                'b.	then arrange the rows according to share transaction date
                If strCoStartDate = "" Then
                    ' For types 13, 14, 20 and 21 the window starts CRYdays before TransDate. For
                    ' 15 and 16 it starts one day later. For example, with TransDate on the 10th
                    ' and CRYdays 5, the start is the 5th or the 6th.
                    If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Or dr(intCount).Item("TransType") = 20 Or dr(intCount).Item("TransType") = 21 Then
                        'Exercise
                        dStartingDate = DateAdd("d", -dr(intCount).Item("CRYdays"), dr(intCount).Item("TransDate"))
                    Else
                        'Lapse, Buy, BuyBack, Revise, Fixin
                        dStartingDate = DateAdd("d", -dr(intCount).Item("CRYdays") + 1, dr(intCount).Item("TransDate"))
                    End If
                Else
                    ' In comparative mode, a transaction inside the current range uses CRYdays.
                    ' Any other transaction counts back PRYdays instead.
                    If CDate(dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) And CDate(dr(intCount).Item("TransDate")) <= CDate(strCrEndDate) Then
                        'current year
                        If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Or dr(intCount).Item("TransType") = 20 Or dr(intCount).Item("TransType") = 21 Then
                            'Exercise
                            dStartingDate = DateAdd("d", -dr(intCount).Item("CRYdays"), dr(intCount).Item("TransDate"))
                        Else
                            'Lapse, Buy, BuyBack, Revise, Fixin
                            dStartingDate = DateAdd("d", -dr(intCount).Item("CRYdays") + 1, dr(intCount).Item("TransDate"))
                        End If
                    Else
                        If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Or dr(intCount).Item("TransType") = 20 Or dr(intCount).Item("TransType") = 21 Then
                            'Exercise
                            dStartingDate = DateAdd("d", -dr(intCount).Item("PRYdays"), dr(intCount).Item("TransDate"))
                        Else
                            'Lapse, Buy, BuyBack, Revise, Fixin
                            dStartingDate = DateAdd("d", -dr(intCount).Item("PRYdays") + 1, dr(intCount).Item("TransDate"))
                        End If
                    End If
                End If

                dReportDate = Format(dStartingDate, "dd MMM yyyy")
                ' Types 13 and 14 stop the day before TransDate, and the others include it. So
                ' with TransDate on the 10th and CRYdays 5, type 13 covers the 5th to the 9th,
                ' type 15 the 6th to the 10th, and type 20 the 5th to the 10th.
                If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Then
                    dEndDate = DateAdd("d", -1, dr(intCount).Item("TransDate"))
                Else
                    dEndDate = CDate(dr(intCount).Item("TransDate"))
                End If
                strEndDate = Format(dEndDate, "dd MMM yyyy")
            Else 'AverageMarketPriceMonthly/Yearly
                ' For any method other than 0, the window is the whole period that holds the
                ' transaction, with no day counts. The date strings become Dates through implicit
                ' conversion.
                If strCoStartDate = "" Then
                    ' Without comparative dates every transaction gets the current period,
                    ' whatever its TransDate.
                    dStartingDate = strCrStartDate
                    dEndDate = strCrEndDate
                Else
                    If CDate(dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) And CDate(dr(intCount).Item("TransDate")) <= CDate(strCrEndDate) Then 'current year
                        dStartingDate = strCrStartDate
                        dEndDate = strCrEndDate
                    Else
                        dStartingDate = strCoStartDate
                        dEndDate = strCoEndDate
                    End If
                End If
                dReportDate = Format(dStartingDate, "dd MMM yyyy")
                strEndDate = Format(dEndDate, "dd MMM yyyy")
            End If
            'c.	from the share7 daily price table pick up the closing price of the respective day (based on transaction date desc).
            'd.	if 360 closing prices added as below than ca case is selected; i.e. ý(ii) ca + [(c1 + c2 + … + c360)/360] ý
            drTemp = objMPDataTable.Select("PriceDate >= #" & dReportDate & "# AND PriceDate <= #" & strEndDate & "#")
            ' Only trading days inside the window are counted, because the price table holds
            ' trading days only. The result is a plain mean of FinalMarketPrice over those days.
            dInputData = 0
            For i = 0 To drTemp.Length - 1
                dInputData += drTemp(i).Item("FinalMarketPrice")
            Next
            ' With no price rows in the window, dividing a Decimal by zero throws. The handler
            ' then warns the user and stores 0 instead of stopping the whole run.
            Try
                dInputData = dInputData / drTemp.Length
            Catch ex As Exception
                Dim strMsg As String = ""
                ' The message names "Exercise" for types 13 to 16 and "Lapse" for types 20 and 21.
                If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Or dr(intCount).Item("TransType") = 15 Or dr(intCount).Item("TransType") = 16 Then
                    strMsg = clsErrorMsg.strClsErrorMsgMrkAvrMrkPriceZero("Exercise", dr(intCount).Item("ShareCategory"), Format(CDate(dr(intCount).Item("TransDate")), "dd MMM yyyy"))
                Else
                    strMsg = clsErrorMsg.strClsErrorMsgMrkAvrMrkPriceZero("Lapse", dr(intCount).Item("ShareCategory"), Format(CDate(dr(intCount).Item("TransDate")), "dd MMM yyyy"))
                End If
                MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                dInputData = 0
            End Try
            ' RowNo is 1-based, so row RowNo - 1 of the caller's table receives the price. This is
            ' right only while objDataTable still has the row order it had when RowNo was set.
            objDataTable.Rows(dr(intCount).Item("RowNo") - 1).Item("MarketPrice") = dInputData
        Next
    End Sub

    ''' <summary>
    ''' Same averaging and write-back as FillMarketPrice. With method 0, though, the window starts
    ''' at the row's ShareStartDate, not at a day count before the transaction.
    ''' </summary>
    Private Sub FillMarketPriceRI(ByVal objDataTable As DataTable, ByVal intMrkPriceCalMethod As Int16, ByVal dr() As DataRow, ByVal objMPDataTable As DataTable, ByVal strCrStartDate As String, ByVal strCrEndDate As String _
                              , Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "")
        Dim dInputData As Decimal = 0
        Dim drTemp() As DataRow
        Dim dEndDate As Date
        Dim dStartingDate As Date
        Dim i As Integer
        Dim strEndDate As String
        Dim dReportDate As String

        For intCount As Integer = 0 To dr.Length - 1
            'Get the Average Price 
            If intMrkPriceCalMethod = 0 Then 'AverageMarketPrice(WeightedAverage)
                'a.	sequence of the share buy according to share type (e.g. share type 1 buy below) 
                'b.	then arrange the rows according to share transaction date
                'c.	from the share7 daily price table pick up the closing price of the respective day (based on transaction date desc).
                'd.	if 360 closing prices added as below than ca case is selected; i.e. ý(ii) ca + [(c1 + c2 + … + c360)/360] ý
                'Right  Issue
                dStartingDate = dr(intCount).Item("ShareStartDate")
                ' The end date is chosen below by type. The start stays fixed at ShareStartDate.
                dReportDate = Format(dStartingDate, "dd MMM yyyy")
                ' For types 13 and 14 the window ends the day before TransDate, unless that day
                ' falls before the start of the transaction's period; then it ends on TransDate.
                ' For example, a current period starting on the 1st with TransDate on the 1st ends
                ' on the 1st.
                If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Then
                    'Buy, Buy Back
                    If CDate(dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) And CDate(dr(intCount).Item("TransDate")) <= CDate(strCrEndDate) Then
                        If DateAdd("d", -1, dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) Then
                            dEndDate = DateAdd("d", -1, dr(intCount).Item("TransDate"))
                        Else
                            dEndDate = DateAdd("d", 0, dr(intCount).Item("TransDate"))
                        End If
                    Else
                        ' Transactions outside the current range are checked against the
                        ' comparative start date instead.
                        If DateAdd("d", -1, dr(intCount).Item("TransDate")) >= CDate(strCoStartDate) Then
                            dEndDate = DateAdd("d", -1, dr(intCount).Item("TransDate"))
                        Else
                            dEndDate = DateAdd("d", 0, dr(intCount).Item("TransDate"))
                        End If
                    End If
                ElseIf dr(intCount).Item("TransType") = 15 Or dr(intCount).Item("TransType") = 16 Then
                    'Revises or Fixin Adjustment 
                    If dr(intCount).Item("RISub") = True Then
                        ' Revise and fix-in rows flagged RISub follow the same day-before rule as
                        ' types 13 and 14.
                        If CDate(dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) And CDate(dr(intCount).Item("TransDate")) <= CDate(strCrEndDate) Then
                            If DateAdd("d", -1, dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) Then
                                dEndDate = DateAdd("d", -1, dr(intCount).Item("TransDate"))
                            Else
                                dEndDate = DateAdd("d", 0, dr(intCount).Item("TransDate"))
                            End If
                        Else
                            If DateAdd("d", -1, dr(intCount).Item("TransDate")) >= CDate(strCoStartDate) Then
                                dEndDate = DateAdd("d", -1, dr(intCount).Item("TransDate"))
                            Else
                                dEndDate = DateAdd("d", 0, dr(intCount).Item("TransDate"))
                            End If
                        End If
                    Else
                        ' Unflagged types 15 and 16 include TransDate itself. DateAdd by zero days
                        ' only turns the value into a Date.
                        dEndDate = DateAdd("d", 0, dr(intCount).Item("TransDate"))
                    End If
                Else
                    ' Types 20 and 21 always end on TransDate.
                    dEndDate = CDate(dr(intCount).Item("TransDate"))
                End If

                strEndDate = Format(dEndDate, "dd MMM yyyy")
            Else 'AverageMarketPriceMonthly/Yearly
                ' Methods other than 0 use whole periods, exactly as in FillMarketPrice, so
                ' ShareStartDate is not used here.
                If strCoStartDate = "" Then
                    dStartingDate = strCrStartDate
                    dEndDate = strCrEndDate
                Else
                    If CDate(dr(intCount).Item("TransDate")) >= CDate(strCrStartDate) And CDate(dr(intCount).Item("TransDate")) <= CDate(strCrEndDate) Then 'current year
                        dStartingDate = strCrStartDate
                        dEndDate = strCrEndDate
                    Else
                        dStartingDate = strCoStartDate
                        dEndDate = strCoEndDate
                    End If
                End If
                dReportDate = Format(dStartingDate, "dd MMM yyyy")
                strEndDate = Format(dEndDate, "dd MMM yyyy")
            End If
            'c.	from the share7 daily price table pick up the closing price of the respective day (based on transaction date desc).
            'd.	if 360 closing prices added as below than ca case is selected; i.e. ý(ii) ca + [(c1 + c2 + … + c360)/360] ý
            drTemp = objMPDataTable.Select("PriceDate >= #" & dReportDate & "# AND PriceDate <= #" & strEndDate & "#")
            ' Averages the adjusted prices of the trading days found between the start and the end
            ' date, both included.
            dInputData = 0
            For i = 0 To drTemp.Length - 1
                dInputData += drTemp(i).Item("FinalMarketPrice")
            Next
            ' An empty window throws on the zero divisor. The handler shows the same warning as
            ' FillMarketPrice and stores 0.
            Try
                dInputData = dInputData / drTemp.Length
            Catch ex As Exception
                Dim strMsg As String = ""
                If dr(intCount).Item("TransType") = 13 Or dr(intCount).Item("TransType") = 14 Or dr(intCount).Item("TransType") = 15 Or dr(intCount).Item("TransType") = 16 Then
                    strMsg = clsErrorMsg.strClsErrorMsgMrkAvrMrkPriceZero("Exercise", dr(intCount).Item("ShareCategory"), Format(CDate(dr(intCount).Item("TransDate")), "dd MMM yyyy"))
                Else
                    strMsg = clsErrorMsg.strClsErrorMsgMrkAvrMrkPriceZero("Lapse", dr(intCount).Item("ShareCategory"), Format(CDate(dr(intCount).Item("TransDate")), "dd MMM yyyy"))
                End If
                MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                dInputData = 0
            End Try
            ' Writes into the caller's table through the 1-based RowNo, the same rule as in
            ' FillMarketPrice.
            objDataTable.Rows(dr(intCount).Item("RowNo") - 1).Item("MarketPrice") = dInputData
        Next
    End Sub
#End Region

End Class
