''' <summary>
''' Turns a table of daily price rows into a listing table ready for printing. The caller sets
''' StartDate, EndDate and Table, then calls Main, which fills the public dtblListing field.
''' buildDataTable adds two title rows, then one row for each source row. Each of those rows holds
''' the formatted date, the weekday name, a Yes/No trading flag, and the market price to four
''' decimals, which is left blank on non-trading days. The properties must be set before Main,
''' because the title row reads the two dates and the loop reads Table.
''' </summary>
Public Class clsListingPrepareReport

    Dim strStartDate As String
    Dim strEndDate As String
    Dim dtblTable As DataTable
    ''' <summary>
    ''' Holds the finished listing; it stays Nothing until Main has run.
    ''' </summary>
    Public dtblListing As DataTable

    Public Property StartDate()
        Get
            Return strStartDate
        End Get
        Set(ByVal Value)
            strStartDate = Value
        End Set
    End Property

    Public Property EndDate()
        Get
            Return strEndDate
        End Get
        Set(ByVal Value)
            strEndDate = Value
        End Set
    End Property

    Public Property Table()
        Get
            Return dtblTable
        End Get
        Set(ByVal Value)
            dtblTable = Value
        End Set
    End Property

    ''' <summary>
    ''' The only public entry point. Table must already be set, because buildDataTable reads its
    ''' Rows directly.
    ''' </summary>
    Public Sub Main()
        prepareReport()
    End Sub

    Private Sub prepareReport()

        dtblListing = buildDataTable(dtblTable)

    End Sub

#Region "Report function"
    ''' <summary>
    ''' The source table must have TradingDay, MarketPrice and PriceDate columns. Each output row
    ''' passes seven values to the builder, and the last one marks the row kind: "Title" for
    ''' headings, empty for data rows.
    ''' </summary>
    Private Function buildDataTable(ByVal objDataTable As DataTable) As DataTable

        Dim objBuildDataTable As New BuildDataTable
        Dim strMarketPrice As String
        Dim strTradingDay As String
        Dim XCount As Integer
        Dim intWeekDay As Int16
        Dim strWeekDay As String = ""
        Dim dblMarketPrice As Double

#Region "Add data into Data Table"
        With objBuildDataTable
            .CreateDt_ReportData()

            ' The dates appear in the title exactly as the caller stored them, without
            ' reformatting.
            .AddDtReportRow("Share market price for the period from " & strStartDate & " to " & strEndDate, "", "", "", "", "", "Title")
            .AddDtReportRow("Date", "Week day", "Trading day", "Market price", "", "", "Title")

            ' Input order is kept. An empty source table gives only the two title rows.
            For XCount = 0 To (objDataTable.Rows.Count - 1)
                If objDataTable.Rows(XCount).Item("TradingDay") = True Then
                    strTradingDay = "Yes"
                    ' MarketPrice is read only on trading days, so non-trading rows may hold no
                    ' price. Under N4, 12.5 becomes "12.5000", with group separators taken from
                    ' the current culture.
                    dblMarketPrice = objDataTable.Rows(XCount).Item("MarketPrice")
                    strMarketPrice = (dblMarketPrice).ToString("N4")
                Else
                    strTradingDay = "No"
                    strMarketPrice = ""
                End If

                '1 = sunday
                '2 = monday
                '3 = tuesday
                '4 = wednesday
                '5 = thursday
                '6 = friday
                '7 = saturday
                intWeekDay = DatePart(DateInterval.Weekday, objDataTable.Rows(XCount).Item("PriceDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                ' With FirstDayOfWeek.Sunday, DatePart returns 1 to 7, so each value has exactly
                ' one branch. For example, a PriceDate falling on a Monday returns 2, giving
                ' "Monday".
                If intWeekDay = 1 Then
                    strWeekDay = "Sunday"
                ElseIf intWeekDay = 2 Then
                    strWeekDay = "Monday"
                ElseIf intWeekDay = 3 Then
                    strWeekDay = "Tuesday"
                ElseIf intWeekDay = 4 Then
                    strWeekDay = "Wednesday"
                ElseIf intWeekDay = 5 Then
                    strWeekDay = "Thursday"
                ElseIf intWeekDay = 6 Then
                    strWeekDay = "Friday"
                ElseIf intWeekDay = 7 Then
                    strWeekDay = "Saturday"
                End If

                .AddDtReportRow(clsLibrary.formatDate(objDataTable.Rows(XCount).Item("PriceDate")), strWeekDay, strTradingDay, strMarketPrice, "", "", "")

            Next
#End Region

#Region "Assign Data Table to preSummary"
            ' The result is read from the builder before its DisposeDataTable runs.
            buildDataTable = .theDataTable
            .DisposeDataTable()
        End With
#End Region

    End Function

#End Region

End Class
