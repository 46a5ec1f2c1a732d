''' <summary>
''' Builds eight conversion, redemption and lapse reports as DataTables for one fiscal year.
''' ConversionReport reads the year's start and end dates from PeriodYear, runs one of six
''' date-bounded queries through clsLibrary.dtblMain, and passes the rows and the formatted end date
''' to prepareReport, which sends them to a matching layout function. Each layout function creates a
''' new clsBuildDataTable in the shared objBuildDataTable field, writes a title row and a
''' column-heading row, then writes the data lines and returns the builder's table. The preference
''' share and loan stock layouts first collect the distinct transaction IDs, so that the several
''' payment-month rows of one transaction print together as one block.
''' </summary>
Module clsOtherListingRptConversion

    ''' <summary>
    ''' Shared by all six layout functions. Each one assigns a new instance before building, so
    ''' nothing from an earlier report is carried into the next.
    ''' </summary>
    Dim objBuildDataTable As clsBuildDataTable

    ''' <summary>
    ''' objIntReport chooses the report (1 to 8) and objIntFiscal is a PeriodYear ID. A report
    ''' number outside 1 to 8 matches no Case, so the caller gets back the empty DataTable created
    ''' on the next line, which has no columns.
    ''' </summary>
    Public Function ConversionReport(ByVal objIntReport As Integer, ByVal objIntFiscal As Integer) As DataTable
        Dim theDatatable As DataTable = New DataTable
        Dim objStartDate, objEndDate As String
        Dim objPeriodYearDt, objReportDatatable As DataTable

        ' Every Case runs the same three steps: read the year bounds, query, lay out. They differ
        ' only in the query function called and, for reports 5 to 8, in the TypeOfShareID passed.
        ' Reports 5 and 6 pass 15 and reports 7 and 8 pass 16, and prepareReport gives these the
        ' Options and Warrants labels.
        Select Case objIntReport
            Case 1 'Pref Conversion
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                ' Rows(0) is read with no count check, so objIntFiscal must match a PeriodYear
                ' row. Only the first returned row supplies the bounds.
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                ' Both bounds are inclusive in the query, so transactions dated exactly on the
                ' start date or the end date are included.
                objReportDatatable = selectPrefConv(objStartDate, objEndDate)
                ' The end date is formatted again from the same row, which gives the same text as
                ' objEndDate. It is used only in the report title.
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 2 'Pref Redemption
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                objReportDatatable = selectPrefRedemp(objStartDate, objEndDate)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 3 'LS Conversion
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                objReportDatatable = selectLSConv(objStartDate, objEndDate)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 4 'LS Redemption
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                objReportDatatable = selectLSRedemp(objStartDate, objEndDate)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 5 'Options Conversion
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                ' The 15 here and the 16 in Case 7 are the only things that make the Options and
                ' Warrants conversion queries differ.
                objReportDatatable = selectOptionWarrantConv(objStartDate, objEndDate, 15)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 6 'Options Lapse
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                ' The lapse query takes the same type IDs as the conversion query: 15 for this
                ' report and 16 for report 8.
                objReportDatatable = selectOptionWarrantLapse(objStartDate, objEndDate, 15)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 7
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                objReportDatatable = selectOptionWarrantConv(objStartDate, objEndDate, 16)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
            Case 8
                objPeriodYearDt = selectFiscalYear(objIntFiscal)
                With objPeriodYearDt.Rows(0)
                    objStartDate = clsLibrary.formatDate(.Item("StartDate"))
                    objEndDate = clsLibrary.formatDate(.Item("EndDate"))
                End With
                objReportDatatable = selectOptionWarrantLapse(objStartDate, objEndDate, 16)
                theDatatable = prepareReport(objIntReport, clsLibrary.formatDate(objPeriodYearDt.Rows(0).Item("EndDate")), objReportDatatable)
        End Select

        Return theDatatable
    End Function
    Private Function selectFiscalYear(ByVal objIntFiscal As Integer) As DataTable
        Dim objPeriodYearDt As DataTable
        Dim strSQLQuery As String

        ' The fiscal ID is an Integer, so it goes into the WHERE clause as a bare number.
        strSQLQuery = "SELECT StartDate, EndDate FROM PeriodYear WHERE ID = " & objIntFiscal
        objPeriodYearDt = clsLibrary.dtblMain(strSQLQuery)
        Return objPeriodYearDt
    End Function
    Private Function selectPrefConv(ByVal objStartDate As String, ByVal objEndDate As String) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' The INNER JOIN to DivPaymentDetails matches on year, transaction and share IDs. A
        ' conversion with no payment detail row is therefore left out, and one with payment rows
        ' for three months comes back as three rows that share one PrefTrans.ID.
        ' preparePrefConvReport regroups these rows. DescriptionYear is the year taken from the
        ' PeriodMonth start date.
        strSQLQuery = "SELECT PrefTrans.ID, SubCategory.Name, PrefTrans.TransDate, PrefTrans.MethodOfComputation, PrefTrans.NoOfPrefShares, PrefTrans.NoOfOrdShares, PeriodMonth.Description, format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentDetails.PayamentAmt " & _
                      "FROM (((PrefShare INNER JOIN PrefTrans ON PrefShare.ID = PrefTrans.PresShareID) INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) INNER JOIN DivPaymentDetails ON (PrefTrans.PeriodYearId = DivPaymentDetails.YearId) AND (PrefTrans.ID = DivPaymentDetails.TransId) AND (PrefTrans.PresShareID = DivPaymentDetails.ShareId)) INNER JOIN PeriodMonth ON DivPaymentDetails.MonthId = PeriodMonth.Id " & _
                      "WHERE PrefTrans.TransDate >= #" & objStartDate & "# AND PrefTrans.TransDate <= #" & objEndDate & "#"

        ' The bounds are placed between # delimiters as date literals, so the text that formatDate
        ' returns must be a form the database reads as a date.
        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    Private Function selectPrefRedemp(ByVal objStartDate As String, ByVal objEndDate As String) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' Same join pattern as the conversion query, but the match to DivPaymentDetails uses
        ' PrefRedemption.YearID. There is no method-of-computation or ordinary-share column,
        ' because the redemption layout does not show them.
        strSQLQuery = "SELECT PrefRedemption.ID, SubCategory.Name, PrefRedemption.TransDate, PrefRedemption.NoOfPrefShares, PeriodMonth.Description, Format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentDetails.PayamentAmt " & _
                      "FROM ((PrefRedemption INNER JOIN (PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefRedemption.PresShareID = PrefShare.ID) INNER JOIN DivPaymentDetails ON (PrefRedemption.YearID = DivPaymentDetails.YearId) AND (PrefRedemption.ID = DivPaymentDetails.TransId) AND (PrefRedemption.PresShareID = DivPaymentDetails.ShareId)) INNER JOIN PeriodMonth ON DivPaymentDetails.MonthId = PeriodMonth.Id " & _
                      "WHERE PrefRedemption.TransDate >= #" & objStartDate & "# AND PrefRedemption.TransDate <= #" & objEndDate & "#"

        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    Private Function selectLSConv(ByVal objStartDate As String, ByVal objEndDate As String) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' Matches the preference conversion query but reads from the loan stock tables, and also
        ' selects PayBondDiscount for the Bond Discounted column.
        strSQLQuery = "SELECT LoanStockTrans.ID, SubCategory.Name, LoanStockTrans.TransDate, LoanStockTrans.MethodOfComputation, LoanStockTrans.NoOfLSShares, LoanStockTrans.NoOfOrdShares, PeriodMonth.Description, Format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentDetails.PayamentAmt, DivPaymentDetails.PayBondDiscount " & _
                      "FROM (((LoanStockTrans INNER JOIN LoanStock ON LoanStockTrans.LoanStockID = LoanStock.ID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) INNER JOIN DivPaymentDetails ON (LoanStockTrans.PeriodYearId = DivPaymentDetails.YearId) AND (LoanStockTrans.ID = DivPaymentDetails.TransId) AND (LoanStockTrans.LoanStockID = DivPaymentDetails.ShareId)) INNER JOIN PeriodMonth ON DivPaymentDetails.MonthId = PeriodMonth.Id " & _
                      "WHERE LoanStockTrans.TransDate >= #" & objStartDate & "# AND LoanStockTrans.TransDate <= #" & objEndDate & "#"

        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    Private Function selectLSRedemp(ByVal objStartDate As String, ByVal objEndDate As String) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' Joins LoanStock to LoanStockRedemption and matches DivPaymentDetails on YearID. Like the
        ' conversion query it returns one row per payment month, with PayamentAmt and
        ' PayBondDiscount on each row.
        strSQLQuery = "SELECT LoanStockRedemption.ID, SubCategory.Name, LoanStockRedemption.TransDate, LoanStockRedemption.NoOfLoanStock, PeriodMonth.Description, Format(str(PeriodMonth.StartDate),'yyyy') AS DescriptionYear, DivPaymentDetails.PayamentAmt, DivPaymentDetails.PayBondDiscount " & _
                      "FROM (((LoanStock INNER JOIN LoanStockRedemption ON LoanStock.ID = LoanStockRedemption.LoanStockID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) INNER JOIN DivPaymentDetails ON (LoanStockRedemption.YearID = DivPaymentDetails.YearId) AND (LoanStockRedemption.ID = DivPaymentDetails.TransId) AND (LoanStockRedemption.LoanStockID = DivPaymentDetails.ShareId)) INNER JOIN PeriodMonth ON DivPaymentDetails.MonthId = PeriodMonth.Id " & _
                      "WHERE LoanStockRedemption.TransDate >= #" & objStartDate & "# AND LoanStockRedemption.TransDate <= #" & objEndDate & "#"

        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    Private Function selectOptionWarrantConv(ByVal objStartDate As String, ByVal objEndDate As String, ByVal intTypeID As Short) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' There is no payment-detail join here, so each OptionTrans row in range comes back once.
        ' No ID column is selected, which is why the option layout writes rows directly and does
        ' not group them.
        strSQLQuery = "SELECT SubCategory.Name, Options.IssueDate, OptionTrans.TransDate, OptionTrans.MethodOfComputation, OptionTrans.NoOfCovOption, OptionTrans.NoOfOrdShares FROM OptionTrans INNER JOIN (Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) ON OptionTrans.OptionID = Options.ID " & _
                      "WHERE OptionTrans.TransDate >= #" & objStartDate & "# AND OptionTrans.TransDate <= #" & objEndDate & "# AND Options.TypeOfShareID = " & intTypeID

        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    Private Function selectOptionWarrantLapse(ByVal objStartDate As String, ByVal objEndDate As String, ByVal intTypeID As Short) As DataTable
        Dim objValuationDt As DataTable
        Dim strSQLQuery As String

        ' Returns one row per OptionRedemption in the date range for the given share type, with no
        ' method-of-computation column.
        strSQLQuery = "SELECT SubCategory.Name, Options.IssueDate, OptionRedemption.TransDate, OptionRedemption.NoOfOption FROM (OptionRedemption INNER JOIN Options ON OptionRedemption.OptionID = Options.ID) INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID " & _
                      "WHERE OptionRedemption.TransDate >= #" & objStartDate & "# AND OptionRedemption.TransDate <= #" & objEndDate & "# AND Options.TypeOfShareID = " & intTypeID

        objValuationDt = clsLibrary.dtblMain(strSQLQuery)
        Return objValuationDt
    End Function
    ''' <summary>
    ''' Reports 5 and 7 share one layout function and reports 6 and 8 share another; only the title
    ''' text and the column label differ. A number outside 1 to 8 returns an empty table.
    ''' </summary>
    Private Function prepareReport(ByVal objIntReport As Integer, ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        Dim theReportDatatable As DataTable = New DataTable
        Select Case objIntReport
            Case 1
                theReportDatatable = preparePrefConvReport(objEndDate, objDataTable)
            Case 2
                theReportDatatable = preparePrefRedempReport(objEndDate, objDataTable)
            Case 3
                theReportDatatable = prepareLSConvReport(objEndDate, objDataTable)
            Case 4
                theReportDatatable = prepareLSRedempReport(objEndDate, objDataTable)
            Case 5
                ' The title passed here ends in a space because the layout function appends the
                ' rest, giving "Option to Ordinary Share Conversion for period ended " followed by
                ' the end date.
                theReportDatatable = prepareOptionWarrantConvReport("Option to Ordinary Share Conversion ", objEndDate, "Options", objDataTable)
            Case 6
                ' The lapse layout appends "Report for period ended ", so this call produces the
                ' title "Option Lapse Report for period ended " followed by the end date.
                theReportDatatable = prepareOptionLapseReport("Option Lapse ", objEndDate, "Options", objDataTable)
            Case 7
                theReportDatatable = prepareOptionWarrantConvReport("Warrant to Ordinary Share Conversion ", objEndDate, "Warrants", objDataTable)
            Case 8
                theReportDatatable = prepareOptionLapseReport("Warrant Lapse ", objEndDate, "Warrants", objDataTable)
        End Select
        Return theReportDatatable
    End Function
    ''' <summary>
    ''' Lays out preference conversions grouped by transaction. The first pass builds a
    ''' space-separated list of distinct IDs. The second pass uses each ID to filter the query rows
    ''' and writes one block per transaction.
    ''' </summary>
    Private Function preparePrefConvReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        Dim objDataRowArr As DataRow()
        Dim theDataTable As DataTable
        Dim i, j As Integer
        Dim objID As Integer
        Dim objStrID As String = ""

        With objDataTable
            If .Rows.Count > 0 Then
                ' Collects the transaction IDs as a space-separated list in first-seen order,
                ' listing each ID once: rows with IDs 4, 7, 4 give "4 7".
                For i = 0 To .Rows.Count - 1
                    ' The first row seeds both the ID list and the last-added ID that the later
                    ' comparisons check against.
                    If i = 0 Then
                        objStrID = .Rows(i).Item("ID")
                        objID = .Rows(i).Item("ID")
                    Else
                        ' The AndAlso check on objID skips the string search for an immediate
                        ' repeat of the last ID. The search pads both sides with spaces so only
                        ' whole IDs match: with the list "14 7", ID 4 searches " 14 7 " for " 4 ",
                        ' finds nothing, and is added.
                        If .Rows(i).Item("ID") <> objID AndAlso InStr(" " & objStrID & " ", " " & .Rows(i).Item("ID") & " ") = 0 Then
                            objStrID = objStrID & " " & .Rows(i).Item("ID")
                            objID = .Rows(i).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        ' A new builder is created for each call, and this function fills it and hands off its
        ' table.
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            ' Every AddDtReportRow call passes thirteen values. The last one is "Title" for the
            ' two heading rows and an empty string for data rows.
            .AddDtReportRow("Preference Share to Ordinary Share Conversion Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Method of Computation", "Number of Preference Shares", "Number of Ordinary Shares", "Month", "Dividend Payment", "", "", "", "", "", "Title")

            ' This guard is needed for an empty result. With no rows objStrID stays empty, and
            ' Split would return one empty entry whose filter "ID = " has no value to compare.
            If objDataTable.Rows.Count > 0 Then

                Dim objIDs As String()
                Dim objMethodComputation As String
                objIDs = Split(Trim(objStrID), " ")

                For i = 0 To objIDs.Length - 1
                    ' Gets back every payment-month row for one transaction ID, so the block can
                    ' show each month on its own line.
                    objDataRowArr = objDataTable.Select("ID = " & objIDs(i))

                    For j = 0 To objDataRowArr.Length - 1

                        ' Only the first row of each group shows the sub category, date, method
                        ' and share counts. Later rows leave those cells blank and fill only the
                        ' month and payment columns, so the block reads as one transaction.
                        If j = 0 Then
                            objMethodComputation = ""
                            ' A stored 0 shows as "Auto" and any other value, such as 1, shows as
                            ' "Manual".
                            If objDataRowArr(j).Item("MethodOfComputation") = 0 Then
                                objMethodComputation = "Auto"
                            Else
                                objMethodComputation = "Manual"
                            End If
                            ' Seven cells are filled in the same order as the headings above, then
                            ' six empty values follow, the last one marking this as a data row.
                            .AddDtReportRow(objDataRowArr(j).Item("Name"), _
                                            clsLibrary.formatDate(objDataRowArr(j).Item("TransDate")), _
                                            objMethodComputation, _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("NoOfPrefShares")), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("NoOfOrdShares")), _
                                            objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), "", "", "", "", "", "")
                        Else
                            ' A continuation line: five blank cells keep the month and payment in
                            ' columns six and seven, under their headings.
                            .AddDtReportRow("", "", "", "", "", _
                                            objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), "", "", "", "", "", "")
                        End If
                    Next
                Next
            End If
            ' The table is read from the builder before DisposeDataTable is called. This function
            ' returns that table.
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
    ''' <summary>
    ''' Lays out preference redemptions with the same ID grouping as preparePrefConvReport. The
    ''' layout has five columns and no method-of-computation or ordinary-share cells.
    ''' </summary>
    Private Function preparePrefRedempReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        Dim objDataRowArr As DataRow()
        Dim theDataTable As DataTable
        Dim i, j As Integer
        Dim objID As Integer
        Dim objStrID As String = ""

        With objDataTable
            ' Same distinct-ID collection as the conversion layout, in first-seen order.
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If i = 0 Then
                        objStrID = .Rows(i).Item("ID")
                        objID = .Rows(i).Item("ID")
                    Else
                        ' Each ID is listed once, so 4, 7, 4 gives "4 7".
                        If .Rows(i).Item("ID") <> objID AndAlso InStr(" " & objStrID & " ", " " & .Rows(i).Item("ID") & " ") = 0 Then
                            objStrID = objStrID & " " & .Rows(i).Item("ID")
                            objID = .Rows(i).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Preference Share Redemption Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Number of Preference Shares", "Month", "Dividend Payment", "", "", "", "", "", "", "", "Title")

            ' As in the conversion layout, this guard keeps an empty ID list from reaching Split
            ' and Select.
            If objDataTable.Rows.Count > 0 Then

                Dim objIDs As String()
                objIDs = Split(Trim(objStrID), " ")

                For i = 0 To objIDs.Length - 1
                    objDataRowArr = objDataTable.Select("ID = " & objIDs(i))

                    For j = 0 To objDataRowArr.Length - 1

                        If j = 0 Then

                            ' First row of a group: name, date, preference share count, month, and
                            ' payment. The remaining eight values are empty, ending with the
                            ' data-row marker.
                            .AddDtReportRow(objDataRowArr(j).Item("Name"), _
                                            clsLibrary.formatDate(objDataRowArr(j).Item("TransDate")), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("NoOfPrefShares")), _
                                            objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), "", "", "", "", "", "", "", "")
                        Else
                            ' Three blanks put the month in column four and the payment in column
                            ' five, matching the headings.
                            .AddDtReportRow("", "", "", objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), "", "", "", "", "", "", "", "")
                        End If
                    Next
                Next
            End If
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
    ''' <summary>
    ''' Lays out loan stock conversions with the same grouping as the preference conversion layout.
    ''' It adds a Bond Discounted column filled from PayBondDiscount on every line of the block.
    ''' </summary>
    Private Function prepareLSConvReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        Dim objDataRowArr As DataRow()
        Dim theDataTable As DataTable
        Dim i, j As Integer
        Dim objID As Integer
        Dim objStrID As String = ""

        ' Collects distinct transaction IDs in first-seen order, the same way as the other grouped
        ' layouts.
        With objDataTable
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If i = 0 Then
                        objStrID = .Rows(i).Item("ID")
                        objID = .Rows(i).Item("ID")
                    Else
                        ' Each ID is listed once, so 4, 7, 4 gives "4 7".
                        If .Rows(i).Item("ID") <> objID AndAlso InStr(" " & objStrID & " ", " " & .Rows(i).Item("ID") & " ") = 0 Then
                            objStrID = objStrID & " " & .Rows(i).Item("ID")
                            objID = .Rows(i).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Loan Stock to Ordinary Share Conversion Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Method Of Computation", "Number of Loan Stocks", "Number of Ordinary Shares", "Month", "Interest Payment", "Bond Discounted", "", "", "", "", "Title")

            ' The guard avoids splitting an empty ID list when the query returned no rows.
            If objDataTable.Rows.Count > 0 Then

                Dim objIDs As String()
                Dim objMethodComputation As String
                objIDs = Split(Trim(objStrID), " ")

                For i = 0 To objIDs.Length - 1
                    objDataRowArr = objDataTable.Select("ID = " & objIDs(i))

                    For j = 0 To objDataRowArr.Length - 1

                        If j = 0 Then
                            objMethodComputation = ""
                            ' A stored 0 in MethodOfComputation shows as "Auto" and any other
                            ' value shows as "Manual", the same rule as for preference
                            ' conversions.
                            If objDataRowArr(j).Item("MethodOfComputation") = 0 Then
                                objMethodComputation = "Auto"
                            Else
                                objMethodComputation = "Manual"
                            End If
                            ' The loan stock count uses formatDecimal with 2 as its second
                            ' argument. The ordinary share count, payment and bond discount use
                            ' formatInteger.
                            .AddDtReportRow(objDataRowArr(j).Item("Name"), _
                                            clsLibrary.formatDate(objDataRowArr(j).Item("TransDate")), _
                                            objMethodComputation, _
                                            clsReportLibrary.formatDecimal(objDataRowArr(j).Item("NoOfLSShares"), 2), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("NoOfOrdShares")), _
                                            objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayBondDiscount")), "", "", "", "", "")
                        Else
                            ' Continuation lines repeat the month, the payment and the bond
                            ' discount, so each month's discount appears next to its payment.
                            .AddDtReportRow("", "", "", "", "", _
                                            objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), _
                                            clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayBondDiscount")), "", "", "", "", "")
                        End If
                    Next
                Next
            End If
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
    ''' <summary>
    ''' Lays out loan stock redemptions grouped by transaction ID, showing the loan stock count once
    ''' per block and then month, payment and bond discount on each line.
    ''' </summary>
    Private Function prepareLSRedempReport(ByVal objEndDate As String, ByVal objDataTable As DataTable) As DataTable
        Dim objDataRowArr As DataRow()
        Dim theDataTable As DataTable
        Dim i, j As Integer
        Dim objID As Integer
        Dim objStrID As String = ""

        ' Builds the distinct ID list in first-seen order, the same way as the other grouped
        ' layouts.
        With objDataTable
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If i = 0 Then
                        objStrID = .Rows(i).Item("ID")
                        objID = .Rows(i).Item("ID")
                    Else
                        ' Each ID is listed once, so 4, 7, 4 gives "4 7".
                        If .Rows(i).Item("ID") <> objID AndAlso InStr(" " & objStrID & " ", " " & .Rows(i).Item("ID") & " ") = 0 Then
                            objStrID = objStrID & " " & .Rows(i).Item("ID")
                            objID = .Rows(i).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow("Loan Stock Redemption Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Number of Loan Stocks", "Month", "Interest Payment", "Bond Discounted", "", "", "", "", "", "", "Title")

            ' With no rows only the title and heading rows are written.
            If objDataTable.Rows.Count > 0 Then

                Dim objIDs As String()
                objIDs = Split(Trim(objStrID), " ")

                For i = 0 To objIDs.Length - 1
                    objDataRowArr = objDataTable.Select("ID = " & objIDs(i))

                    For j = 0 To objDataRowArr.Length - 1

                        If j = 0 Then

                            ' The first row of a group fills six cells in heading order. The bond
                            ' discount sits in column six.
                            .AddDtReportRow(objDataRowArr(j).Item("Name"), _
                                          clsLibrary.formatDate(objDataRowArr(j).Item("TransDate")), _
                                          clsReportLibrary.formatInteger(objDataRowArr(j).Item("NoOfLoanStock")), _
                                          objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                          clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), _
                                          clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayBondDiscount")), "", "", "", "", "", "", "")
                        Else
                            ' Three blanks keep the month, payment and bond discount in columns
                            ' four to six.
                            .AddDtReportRow("", "", "", _
                                          objDataRowArr(j).Item("Description") & " " & objDataRowArr(j).Item("DescriptionYear"), _
                                          clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayamentAmt")), _
                                          clsReportLibrary.formatInteger(objDataRowArr(j).Item("PayBondDiscount")), "", "", "", "", "", "", "")

                        End If
                    Next
                Next
            End If
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
    ''' <summary>
    ''' Lays out option or warrant conversions, depending on the title and column label passed in.
    ''' It writes one line per query row and does not group, because the query has no payment-month
    ''' join.
    ''' </summary>
    Private Function prepareOptionWarrantConvReport(ByVal objTitle As String, ByVal objEndDate As String, ByVal objColumnName As String, ByVal objDataTable As DataTable) As DataTable
        Dim theDataTable As DataTable
        Dim i As Integer
        Dim objMethodComputation As String = ""

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow(objTitle & "for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Method of Computation", "Number of " & objColumnName, "Number of Ordinary Shares", "", "", "", "", "", "", "", "Title")

            If objDataTable.Rows.Count > 0 Then

                For i = 0 To objDataTable.Rows.Count - 1
                    ' Set again on every row, so one row's method never carries over to the next:
                    ' 0 gives "Auto" and any other value gives "Manual".
                    If objDataTable.Rows(i).Item("MethodOfComputation") = 0 Then
                        objMethodComputation = "Auto"
                    Else
                        objMethodComputation = "Manual"
                    End If
                    ' The sub category name and the issue date are joined with an underscore, so
                    ' rows from different issues under one sub category can be told apart in the
                    ' first column.
                    .AddDtReportRow(objDataTable.Rows(i).Item("Name") & "_" & clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate")), _
                                    clsLibrary.formatDate(objDataTable.Rows(i).Item("TransDate")), _
                                    objMethodComputation, _
                                    clsReportLibrary.formatInteger(objDataTable.Rows(i).Item("NoOfCovOption")), _
                                    clsReportLibrary.formatInteger(objDataTable.Rows(i).Item("NoOfOrdShares")), "", "", "", "", "", "", "", "")

                Next
            End If
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
    ''' <summary>
    ''' Lays out option or warrant lapses in three columns: sub category with issue date,
    ''' transaction date, and the count of lapsed options.
    ''' </summary>
    Private Function prepareOptionLapseReport(ByVal objTitle As String, ByVal objEndDate As String, ByVal objColumnsTitle As String, ByVal objDataTable As DataTable) As DataTable
        Dim theDataTable As DataTable

        Dim i As Integer

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()
            .AddDtReportRow(objTitle & "Report for period ended " & objEndDate, "", "", "", "", "", "", "", "", "", "", "", "Title") 'This is the title of the report
            .AddDtReportRow("Sub Categories of Securities", "Transaction Date", "Number of " & objColumnsTitle, "", "", "", "", "", "", "", "", "", "Title")

            ' There is no row-count guard here. For an empty table the loop runs from 0 to -1, so
            ' nothing runs and only the two heading rows are returned.
            For i = 0 To objDataTable.Rows.Count - 1
                .AddDtReportRow(objDataTable.Rows(i).Item("Name") & "_" & clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate")), _
                                clsLibrary.formatDate(objDataTable.Rows(i).Item("TransDate")), _
                                clsReportLibrary.formatInteger(objDataTable.Rows(i).Item("NoOfOption")), "", "", "", "", "", "", "", "", "", "")
            Next

            ' As in the other layouts, the builder's table is read before DisposeDataTable is
            ' called, and this function returns it.
            theDataTable = .theDataTable
            .DisposeDataTable()
        End With
        Return theDataTable
    End Function
End Module
