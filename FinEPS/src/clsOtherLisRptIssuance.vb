''' <summary>
''' Builds tabular announcement reports on issued securities from the database, one report for each
''' code from 1 to 12. IssuanceReport sends a code to a matching select function, which runs a fixed
''' SQL query through clsLibrary.dtblMain. It then sends the same code through prepareReport to a
''' formatter that copies the rows into a builder table as text. For convertible preference shares,
''' loan stocks, options and warrants, the select functions also look up the latest revised ratio,
''' and for options and warrants the revised price, through getRevisedData. Every formatter puts a
''' new builder in the shared module field objBuildDataTable and takes its table before disposing
''' it.
''' </summary>
Module clsOtherLisRptIssuance


    ''' <summary>
    ''' Shared by all twelve prepare functions. Each one assigns a new builder here, fills it and
    ''' takes its table before it returns, so no report reads rows left by an earlier one.
    ''' </summary>
    Dim objBuildDataTable As clsBuildDataTable
    '-------------------------------------------------------------------------------------------------
    '           SUMARRY FUNCTION FOR ANNOUNCEMENT OF INFORMATION: ISSUANCE OF SECURITIES
    '-------------------------------------------------------------------------------------------------
    Function IssuanceReport(ByVal objIntReport As Integer) As DataTable

        ' dtbReport starts as an empty table. A code outside 1 to 12 matches no Case, so the
        ' caller gets an empty DataTable rather than Nothing, and objDataTable is never read in
        ' that case.
        Dim objDataTable As DataTable, dtbReport As New DataTable

        ' The same code picks the query here and the formatter inside prepareReport, so each query
        ' and its formatter must stay paired under one number. Each formatter reads columns by the
        ' names that its own query returns.
        Select Case objIntReport
            Case 1      'Full Market Placement
                objDataTable = selectFMP()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 2      'Bonus Issue
                objDataTable = selectBonusIssue()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 3      'Special Bonus Issue
                objDataTable = selectSBB()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 4      'Share Split
                objDataTable = selectShareSplit()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 5      'Reverse Share Split
                objDataTable = selectReverseSP()
                dtbReport = prepareReport(objIntReport, objDataTable)

            ' Report code 6 maps to a query filtered on TypeOfShareID 7. From here on, report
            ' codes and TypeOfShareID values do not line up one to one.
            Case 6      'Business Acquisition Shares
                objDataTable = selectBizAcquisition()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 7      'Right Issue
                objDataTable = selectRightIssue()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 8      'Conv Preference Share
                objDataTable = selectConvPrefShare()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 9      'Non Conv Preference Share
                objDataTable = selectNonConvPrefShare()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 10      'Loan Stock
                objDataTable = selectLoanStock()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 11     'Option
                objDataTable = selectOption()
                dtbReport = prepareReport(objIntReport, objDataTable)

            Case 12     'Warrant
                objDataTable = selectWarrant()
                dtbReport = prepareReport(objIntReport, objDataTable)

        End Select

        Return dtbReport

    End Function

    '*************************************************************************************************
    '                           SELECT OPTION
    '*************************************************************************************************
    Private Function selectFMP() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String

        ' Full Market Placement rows are ordinary shares with TypeOfShareID 1. The inner join on
        ' PaymentMethod drops any such share that has no payment record, and repeats a share once
        ' per payment record, each copy with its own PaymentDate. TypeOfShare.Name is aliased to
        ' TypeOfShare because prepareFMPReport reads that name, while the other queries leave the
        ' column as Name.
        objSQL = "SELECT TypeOfShare.Name AS TypeOfShare, OrdShare.IssueDate, " & _
                    "OrdShare.NoOfShares, OrdShare.IssuePrice, PaymentMethod.PaymentDate " & _
                        "FROM (OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID) INNER JOIN PaymentMethod ON OrdShare.ID = PaymentMethod.ShareID " & _
                            "WHERE OrdShare.TypeOfShareID = 1"

        ' clsLibrary.dtblMain runs the SQL text, and its table is handed back unchanged. The query
        ' takes no parameters.
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb
    End Function

    Private Function selectBonusIssue() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String

        ' Bonus issues are TypeOfShareID 2. ShareRevisionOrd supplies the OrdShareFrom and
        ' OrdShareTo pair that prepareBIReport prints as a ratio, and the inner join leaves out
        ' any bonus issue that has no revision row.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, ShareRevisionOrd.OrdShareFrom, ShareRevisionOrd.OrdShareTo, OrdShare.NoOfShares " & _
                        "FROM (OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID " & _
                            "WHERE OrdShare.TypeOfShareID = 2"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb
    End Function

    Private Function selectSBB() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Special bonus issues, TypeOfShareID 3, need only name, date and share count, so there is
        ' no revision join and no ratio column.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, OrdShare.NoOfShares " & _
                        "FROM OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID " & _
                            "WHERE OrdShare.TypeOfShareID = 3"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb

    End Function

    Private Function selectShareSplit() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Share splits, TypeOfShareID 4, return the same columns as the bonus issue query, so
        ' prepareShareSplitReport lays them out the same way.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, ShareRevisionOrd.OrdShareFrom, ShareRevisionOrd.OrdShareTo, OrdShare.NoOfShares " & _
                                "FROM (OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID " & _
                                    "WHERE OrdShare.TypeOfShareID = 4"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb
    End Function

    Private Function selectReverseSP() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Reverse share splits, TypeOfShareID 5, return the same column set as splits. The output
        ' differs only because prepareReverseSPReport prints the pair the other way round.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, ShareRevisionOrd.OrdShareFrom, ShareRevisionOrd.OrdShareTo, OrdShare.NoOfShares " & _
                    "FROM (OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID " & _
                        "WHERE OrdShare.TypeOfShareID = 5"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb

    End Function

    Private Function selectBizAcquisition() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Business acquisition shares are read with TypeOfShareID 7. Like special bonus issues,
        ' they carry no ratio.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, OrdShare.NoOfShares " & _
                            "FROM OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID " & _
                                "WHERE OrdShare.TypeOfShareID = 7"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb

    End Function

    Private Function selectRightIssue() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Rights issues, TypeOfShareID 8, add CumRightPrice and IssuePrice to the ratio columns.
        ' prepareRIReport prints the From and To values in two separate cells rather than as one
        ' ratio string.
        objSQL = "SELECT TypeOfShare.Name, OrdShare.IssueDate, OrdShare.CumRightPrice, OrdShare.IssuePrice, ShareRevisionOrd.OrdShareFrom, ShareRevisionOrd.OrdShareTo, " & _
                        "OrdShare.NoOfShares " & _
                            "FROM (OrdShare INNER JOIN TypeOfShare ON OrdShare.TypeOfShareID = TypeOfShare.ID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID " & _
                                "WHERE OrdShare.TypeOfShareID = 8"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb

    End Function

    Private Function selectConvPrefShare() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' One row per convertible preference share (TypeOfShareID 9) and conversion ratio. The
        ' correlated subquery MaxRevisedID joins ShareRevisionPref to OrdShare and keeps events of
        ' types 2, 4, 5 and 8, the bonus, split, reverse split and rights types queried above,
        ' that have the same PrefSubCatID. It orders them newest IssueDate first, then highest
        ' revision ID, and takes the OrdShareID of the first; with no such event it is null. ORDER
        ' BY a.ID keeps each share's rows adjacent, which prepareConvPrefShareReport relies on.
        objSQL = "SELECT a.ID, PrefShareRatio.ID AS PrefRatioID, SubCategory.Name, a.IssueDate, a.NoOfShares, a.IssuePrice, a.ExpiryDate, " & _
                    "a.Dividend, PrefShareRatio.ConvStartDate, PrefShareRatio.ConvEndDate, PrefShareRatio.ConvRateFrom, PrefShareRatio.ConvRateTo, " & _
                        "(SELECT TOP 1 Max(OrdShareID) " & _
                                "FROM ShareRevisionPref INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY IssueDate, ShareRevisionPref.ID, TypeOfShareID, PrefSubCatID " & _
                                        "HAVING TypeOfShareID In (2,4,5,8) AND PrefSubCatID = a.SubCategoryID " & _
                                            "ORDER BY IssueDate DESC , ShareRevisionPref.ID DESC) AS MaxRevisedID " & _
                                                "FROM (PrefShare AS a INNER JOIN SubCategory ON a.SubCategoryID = SubCategory.ID) INNER JOIN " & _
                                                        "PrefShareRatio ON a.ID = PrefShareRatio.PrefShareID " & _
                                                            "WHERE a.TypeOfShareID = 9 ORDER BY a.ID, PrefShareRatio.ID"
        ' The derived column below is added to the table that dtblMain returns, after the query
        ' has run.
        dtb = clsLibrary.dtblMain(objSQL)

        With dtb
            ' RevisedRatioTo is not part of the query. It is added here and filled for each row
            ' below, so the formatter can read it like any other column.
            .Columns.Add("RevisedRatioTo", GetType(Decimal))

            For i As Integer = 0 To dtb.Rows.Count - 1

                ' Is and = share one precedence level and bind left to right, so this test reads
                ' "MaxRevisedID is not null". Only those rows get a lookup, one query per row,
                ' with the share ID, its ratio row ID and the revising OrdinaryShareID converted
                ' by CInt.
                If .Rows(i).Item("MaxRevisedID") Is DBNull.Value = False Then
                    .Rows(i).Item("RevisedRatioTo") = getRevisedData("PrefShare", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("PrefRatioID")), CInt(.Rows(i).Item("MaxRevisedID")))
                Else
                    ' Zero stands for "no revision": the formatter prints " - " in the revised
                    ' column whenever this value is 0. A stored revision that is itself 0
                    ' therefore looks the same as none.
                    .Rows(i).Item("RevisedRatioTo") = 0
                End If

            Next

        End With

        Return dtb

    End Function

    Private Function selectNonConvPrefShare() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Non-convertible preference shares use TypeOfShareID 17 and have no ratios, so no
        ' MaxRevisedID or revised column is computed for them.
        objSQL = "SELECT Name, IssueDate, NoOfShares, IssuePrice, ExpiryDate " & _
                            "FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID " & _
                                "WHERE TypeOfShareID = 17"
        dtb = clsLibrary.dtblMain(objSQL)

        Return dtb
    End Function
    Private Function selectLoanStock() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Rows have the same shape as the convertible preference query: one per loan stock and
        ' conversion ratio. MaxRevisedID comes from ShareRevisonLS, matched on LSSubCatID, and
        ' uses the same four event types and newest-first order. The query has no TypeOfShareID
        ' filter on LoanStock, so every loan stock that has at least one LoanStockRatio row is
        ' returned. ORDER BY a.ID keeps each loan stock's rows together for
        ' prepareLoanStockReport.
        objSQL = "SELECT a.ID, LoanStockRatio.ID AS LSRatioID, SubCategory.Name, a.IssueDate, a.FaceValue, a.ExpiryDate, a.Interest, " & _
                        "LoanStockRatio.ConvStartDate, LoanStockRatio.ConvEndDate, LoanStockRatio.ConvFrom, LoanStockRatio.ConvTo, " & _
                            "(SELECT Top 1 Max(OrdShareID) " & _
                                "FROM ShareRevisonLS INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY TypeOfShareID, LSSubCatID, OrdShare.ID, IssueDate " & _
                                        "HAVING TypeOfShareID In (2,4,5,8) AND LSSubCatID = a.SubCategoryID " & _
                                            "ORDER BY IssueDate DESC, OrdShare.ID DESC) AS MaxRevisedID " & _
                                                "FROM (LoanStock AS a INNER JOIN SubCategory ON " & _
                                                        "a.SubCategoryID = SubCategory.ID) INNER JOIN LoanStockRatio ON " & _
                                                            "a.ID = LoanStockRatio.LoanStockID " & _
                                                                "ORDER BY a.ID, LoanStockRatio.ID"
        dtb = clsLibrary.dtblMain(objSQL)

        With dtb
            .Columns.Add("RevisedRatioTo", GetType(Decimal))

            For i As Integer = 0 To dtb.Rows.Count - 1

                ' Same rule as for preference shares. A null MaxRevisedID gives 0; otherwise the
                ' revised ratio is read from LoanStockRevisedRatio, keyed on the ratio row ID
                ' aliased LSRatioID.
                If .Rows(i).Item("MaxRevisedID") Is DBNull.Value = False Then
                    .Rows(i).Item("RevisedRatioTo") = getRevisedData("LoanStock", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("LSRatioID")), CInt(.Rows(i).Item("MaxRevisedID")))
                Else
                    .Rows(i).Item("RevisedRatioTo") = 0
                End If

            Next
        End With

        Return dtb
    End Function

    Private Function selectOption() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Options are rows of the Options table with TypeOfShareID 15. Each ratio row is joined to
        ' the exercise price row of the same option whose DateFrom and DateTo equal the ratio's
        ' ConvStartDate and ConvEndDate. A ratio period without an exactly matching price period
        ' is therefore left out. Here MaxRevisedID is matched on OptionID = a.ID rather than on
        ' the sub category, and the filter is applied in WHERE before grouping.
        objSQL = "SELECT a.ID, OptionRatio.ID AS OptionRatioID,  OptionExercisePrice.ID AS OptionEPID, " & _
                    "SubCategory.Name, a.IssueDate, a.NoOfOption, a.ExpiryDate, OptionRatio.ConvStartDate, " & _
                    "OptionRatio.ConvEndDate, OptionRatio.ConvFrom, OptionRatio.ConvTo, OptionExercisePrice.Price, " & _
                        "(SELECT Top 1 Max(OrdShareID) " & _
                            "FROM ShareRevisionOption INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID " & _
                                "WHERE TypeOfShareID In (2,4,5,8) AND OptionID = a.ID " & _
                                    "GROUP BY OrdShare.IssueDate, ShareRevisionOption.ID " & _
                                        "ORDER BY IssueDate DESC , ShareRevisionOption.ID DESC) AS MaxRevisedID " & _
                                            "FROM ((Options AS a INNER JOIN SubCategory ON a.SubCategoryID = SubCategory.ID) INNER JOIN " & _
                                                "OptionRatio ON a.ID = OptionRatio.OptionID) INNER JOIN OptionExercisePrice ON " & _
                                                    "(OptionRatio.OptionID = OptionExercisePrice.OptionID) AND " & _
                                                    "(OptionRatio.ConvEndDate = OptionExercisePrice.DateTo) AND " & _
                                                    "(OptionRatio.ConvStartDate = OptionExercisePrice.DateFrom) " & _
                                                        "WHERE a.TypeOfShareID = 15 ORDER BY a.ID, OptionRatio.ID"
        dtb = clsLibrary.dtblMain(objSQL)

        With dtb
            With .Columns
                ' Two derived columns are added: RevisedRatioTo for the conversion ratio and
                ' RevisedPrice for the exercise price. Both are filled from the same MaxRevisedID.
                .Add("RevisedRatioTo", GetType(Decimal))
                .Add("RevisedPrice", GetType(Decimal))
            End With

            For i As Integer = 0 To .Rows.Count - 1

                ' Both lookups use one MaxRevisedID but different row keys. The ratio lookup takes
                ' OptionRatioID and the price lookup takes OptionEPID, and each is matched against
                ' its own revision table in getRevisedData.
                If .Rows(i).Item("MaxRevisedID") Is DBNull.Value = False Then
                    .Rows(i).Item("RevisedRatioTo") = getRevisedData("OptionWarantRatio", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("OptionRatioID")), CInt(.Rows(i).Item("MaxRevisedID")))
                    .Rows(i).Item("RevisedPrice") = getRevisedData("OptionWarrantPrice", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("OptionEPID")), CInt(.Rows(i).Item("MaxRevisedID")))
                Else
                    .Rows(i).Item("RevisedRatioTo") = 0
                    .Rows(i).Item("RevisedPrice") = 0
                End If

            Next

        End With

        Return dtb
    End Function

    Private Function selectWarrant() As DataTable
        Dim dtb As DataTable
        Dim objSQL As String
        ' Warrants are read from the same Options, OptionRatio and OptionExercisePrice tables as
        ' options, with TypeOfShareID 16 and the same exact date-range join. Their MaxRevisedID
        ' comes through ShareRevisionWarrant, matched on WarrantSubCatID against the warrant's sub
        ' category.
        objSQL = "SELECT a.ID, OptionRatio.ID AS OptionRatioID, OptionExercisePrice.ID AS OptionEPID, SubCategory.Name, a.IssueDate, a.NoOfOption, a.ExpiryDate, " & _
                        "OptionRatio.ConvStartDate, OptionRatio.ConvEndDate, OptionRatio.ConvFrom, OptionRatio.ConvTo, OptionExercisePrice.Price, " & _
                            "(SELECT TOP 1 Max(OrdShareID) " & _
                                "FROM ShareRevisionWarrant INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY TypeOfShareID, WarrantSubCatID, IssueDate, OrdShare.ID " & _
                                    "HAVING TypeOfShareID In (2,4,5,8) AND WarrantSubCatID = a.SubCategoryID " & _
                                        "ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC) AS MaxRevisedID " & _
                                            "FROM ((Options AS a INNER JOIN OptionRatio ON a.ID = OptionRatio.OptionID) INNER JOIN SubCategory ON " & _
                                                "a.SubCategoryID = SubCategory.ID) INNER JOIN OptionExercisePrice ON (OptionRatio.ConvEndDate = OptionExercisePrice.DateTo) AND " & _
                                                        "(OptionRatio.ConvStartDate = OptionExercisePrice.DateFrom) AND (OptionRatio.OptionID = OptionExercisePrice.OptionID) " & _
                                                            "WHERE a.TypeOfShareID = 16 ORDER BY a.ID, OptionRatio.ID"
        dtb = clsLibrary.dtblMain(objSQL)

        With dtb
            With .Columns
                .Add("RevisedRatioTo", GetType(Decimal))
                .Add("RevisedPrice", GetType(Decimal))
            End With

            For i As Integer = 0 To .Rows.Count - 1

                ' These lookups reuse the option keys "OptionWarantRatio" and
                ' "OptionWarrantPrice", so warrant revisions are read from the same
                ' OptionRatioRevised and OptionPriceRevised tables as option revisions.
                If .Rows(i).Item("MaxRevisedID") Is DBNull.Value = False Then
                    .Rows(i).Item("RevisedRatioTo") = getRevisedData("OptionWarantRatio", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("OptionRatioID")), CInt(.Rows(i).Item("MaxRevisedID")))
                    .Rows(i).Item("RevisedPrice") = getRevisedData("OptionWarrantPrice", CInt(.Rows(i).Item("ID")), CInt(.Rows(i).Item("OptionEPID")), CInt(.Rows(i).Item("MaxRevisedID")))
                Else
                    .Rows(i).Item("RevisedRatioTo") = 0
                    .Rows(i).Item("RevisedPrice") = 0
                End If

            Next
        End With

        Return dtb

    End Function

    '*************************************************************************************************
    '                           GET RevisedData
    '*************************************************************************************************
    Private Function getRevisedData(ByVal strType As String, ByVal intID As Integer, ByVal intSubID As Integer, ByVal intMaxRevisedID As Integer) As Decimal
        ' Returns one revised figure for a security. strType picks the revision table, intID is
        ' the security's own ID, intSubID is the ratio or exercise price row ID, and
        ' intMaxRevisedID is the ordinary share event that made the revision. The three integers
        ' are concatenated into the SQL text as plain numbers.
        Dim objSQL As String = ""

        ' strType is compared as an exact string, so each key here must be spelled just as the
        ' callers spell it, including "OptionWarantRatio".
        Select Case strType
            Case "PrefShare"
                objSQL = "SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareID = " & intID & _
                            " AND PrefShareRatioID = " & intSubID & " AND OrdinaryShareID = " & intMaxRevisedID

            Case "LoanStock"
                objSQL = "SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockID = " & intID & _
                            " AND LoanStockRatioID = " & intSubID & " AND OrdinaryShareID = " & intMaxRevisedID

            Case "OptionWarantRatio"
                objSQL = "SELECT RevisedTo FROM OptionRatioRevised WHERE OptionID = " & intID & _
                            " AND OptionRatioID = " & intSubID & " AND OrdinaryShareID = " & intMaxRevisedID

            ' This is the only case that reads RevisedPrice instead of RevisedTo, and it keys on
            ' OptionExercisePriceID, which is why callers pass OptionEPID for it.
            Case "OptionWarrantPrice"
                objSQL = "SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionID = " & intID & _
                            " AND OptionExercisePriceID = " & intSubID & " AND OrdinaryShareID = " & intMaxRevisedID

        End Select

        ' clsLibrary.SelectDecFromDB runs the query and returns a Decimal. The select functions
        ' store it in RevisedRatioTo or RevisedPrice.
        Return clsLibrary.SelectDecFromDB(objSQL)

    End Function

    '*************************************************************************************************
    '                           PREPARE REPORT
    '*************************************************************************************************
    Private Function prepareReport(ByVal objIntReport As Integer, ByVal objDataTable As DataTable) As DataTable
        ' Starts as an empty table so that an unknown code returns an empty result. IssuanceReport
        ' only passes codes it has already matched.
        Dim dtb As New DataTable

        ' The codes must stay aligned with IssuanceReport, because each formatter reads column
        ' names that only its paired query returns. For example, prepareFMPReport needs
        ' TypeOfShare and PaymentDate.
        Select Case objIntReport
            Case 1
                dtb = prepareFMPReport(objDataTable)
            Case 2
                dtb = prepareBIReport(objDataTable)
            Case 3
                dtb = prepareSBBReport(objDataTable)
            Case 4
                dtb = prepareShareSplitReport(objDataTable)
            Case 5
                dtb = prepareReverseSPReport(objDataTable)
            Case 6
                dtb = prepareBizAcquisition(objDataTable)
            Case 7
                dtb = prepareRIReport(objDataTable)
            Case 8
                dtb = prepareConvPrefShareReport(objDataTable)
            Case 9
                dtb = prepareNonConvPrefShareReport(objDataTable)
            Case 10
                dtb = prepareLoanStockReport(objDataTable)
            Case 11
                dtb = prepareOptionReport(objDataTable)
            Case 12
                dtb = prepareWarrantReport(objDataTable)

        End Select

        Return dtb

    End Function

    '*************************************************************************************************
    '                                   PREPARE FMP REPORT
    '*************************************************************************************************
    Private Function prepareFMPReport(ByVal objDataTable As DataTable) As DataTable
        ' A new builder replaces whatever the shared field held, so this report starts from a
        ' fresh table.
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            ' BuildDataTable runs before the first AddDtReportRow, since rows go into the table it
            ' sets up.
            .BuildDataTable()

            ' Every AddDtReportRow call in the module passes thirteen strings. The first call
            ' writes the header row, and only the header has "Title" in the last position; data
            ' rows pass an empty string there and in their unused columns.
            .AddDtReportRow("Type Of Securities", "Issue Date", "No of Share Issue", "Issue Price", "Payment Date", _
                            "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                ' Each source row becomes one report row. IssuePrice is turned into text with CStr
                ' and given to formatDecimal with 4 as the second argument. CStr throws on a
                ' DBNull value, so a null in a column read this way stops the report.
                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("TypeOfShare")), _
                                    CStr(formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                    formatDecimal(CStr(objDataTable.Rows(i).Item("IssuePrice")), 4), _
                                    formatDate(objDataTable.Rows(i).Item("PaymentDate")), "", "", "", "", "", "", "", "")

            Next

            ' The result is taken from theDataTable first, and DisposeDataTable is called on the
            ' builder afterwards. Every prepare function in the module ends with these two steps
            ' in this order.
            prepareFMPReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                                   PREPARE BONUS ISSUE REPORT
    '*************************************************************************************************
    Private Function prepareBIReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Four labelled columns: the third shows the ratio as one string and the fourth shows
            ' the share count.
            .AddDtReportRow("Type of Securities", "Issue Date", "Bonus Shares Ratio", "Total Revised Number", _
                            "", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                ' The ratio cell joins the two revision values with " : ", so OrdShareFrom 1 and
                ' OrdShareTo 2 give "1 : 2". Both values are concatenated as they come from the
                ' row, without formatDecimal.
                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    objDataTable.Rows(i).Item("OrdShareFrom") & " : " & objDataTable.Rows(i).Item("OrdShareTo"), _
                                        formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                         "", "", "", "", "", "", "", "", "")

            Next

            prepareBIReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                                  PREPARE SPECIAL BONUS ISSUE REPORT
    '*************************************************************************************************
    Private Function prepareSBBReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Only three columns carry labels, matching the three columns selectSBB returns.
            .AddDtReportRow("Type of Securities", "Issue Date", "Number of Securities", _
                            "", "", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                         "", "", "", "", "", "", "", "", "", "")

            Next

            prepareSBBReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                               PREPARE SHARE SPLIT REPORT
    '*************************************************************************************************
    Private Function prepareShareSplitReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' The header reuses the bonus issue labels, including "Bonus Shares Ratio", because
            ' split rows have the same From and To shape.
            .AddDtReportRow("Type of Securities", "Issue Date", "Bonus Shares Ratio", "Total Revised Number", _
                            "", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    objDataTable.Rows(i).Item("OrdShareFrom") & " : " & objDataTable.Rows(i).Item("OrdShareTo"), _
                                        formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                             "", "", "", "", "", "", "", "", "")

            Next

            prepareShareSplitReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                                   PREPARE REVERSE SHARE SPLIT REPORT
    '*************************************************************************************************
    Private Function prepareReverseSPReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            .AddDtReportRow("Type of Securities", "Issue Date", "Bonus Shares Ratio", "Total Revised Number", _
                            "", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                ' The pair is printed To first. For OrdShareFrom 10 and OrdShareTo 1 the cell
                ' reads "1 : 10", the reverse of the order used for bonus issues and splits.
                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    objDataTable.Rows(i).Item("OrdShareTo") & " : " & objDataTable.Rows(i).Item("OrdShareFrom"), _
                                        formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                             "", "", "", "", "", "", "", "", "")

            Next

            prepareReverseSPReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                               PREPARE BUSINESS ACQUISITION SHARE REPORT
    '*************************************************************************************************
    Private Function prepareBizAcquisition(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' The layout matches the special bonus issue report: type name, issue date and number
            ' of securities.
            .AddDtReportRow("Type of Securities", "Issue Date", "Number of Securities", _
                            "", "", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                            "", "", "", "", "", "", "", "", "", "")

            Next

            prepareBizAcquisition = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                               Right Issue Shares Report
    '*************************************************************************************************
    Private Function prepareRIReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Seven labelled columns. The ratio is split into separate From and To cells here
            ' instead of one "a : b" string.
            .AddDtReportRow("Type of Securities", "Issue Date", "Cum Right Price", "Issue Price", _
                                "Bonus Shares Ratio From", "Bonus Shares Ratio To", "Total Revised Number", _
                                     "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                ' CumRightPrice and IssuePrice are both formatted to 4 places. The ratio values go
                ' through CStr unformatted, and NoOfShares goes through formatInteger.
                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(clsLibrary.formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    formatDecimal(CStr(objDataTable.Rows(i).Item("CumRightPrice")), 4), _
                                        formatDecimal(CStr(objDataTable.Rows(i).Item("IssuePrice")), 4), _
                                            CStr(objDataTable.Rows(i).Item("OrdShareFrom")), _
                                                CStr(objDataTable.Rows(i).Item("OrdShareTo")), _
                                                    formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                                        "", "", "", "", "", "")

            Next

            prepareRIReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                               Conversion Ratio for Cumulative Convertible PREFERENCE SHARES REPORT
    '*************************************************************************************************
    Private Function prepareConvPrefShareReport(ByVal objDataTable As DataTable) As DataTable

        'Temporary to remove duplicate id
        Dim strID As String = ""
        ' strID collects the distinct security IDs as a space-separated string, and intSearchID
        ' holds the last ID added. Because selectConvPrefShare orders by a.ID, equal IDs are
        ' adjacent, so comparing each row only with the previous one is enough: IDs 3, 3, 5 give
        ' strID "3 5".
        Dim intSearchID As Integer

        With objDataTable
            ' With no rows the loop does not run and strID stays empty. The Rows.Count test
            ' further down keeps that case away from Split.
            For intCount As Integer = 0 To .Rows.Count - 1
                If intCount = 0 Then
                    strID = .Rows(intCount).Item("ID")
                    intSearchID = .Rows(intCount).Item("ID")

                Else
                    ' The comparison uses the row's Object value through late binding. If rows for
                    ' one ID were not adjacent, that ID would be added twice and its block printed
                    ' twice.
                    If .Rows(intCount).Item("ID") <> intSearchID Then
                        strID = strID & " " & .Rows(intCount).Item("ID")
                        intSearchID = .Rows(intCount).Item("ID")
                    End If
                End If
            Next
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Ten labelled columns, two unused ones, and the Title marker in the last position.
            .AddDtReportRow("Sub Categories of Securities", "Issue Date", "Number of Securities", "Issue Price", _
                            "Redemption Date", "Dividend Rate", "Conversion Ratio Start Date", _
                                "Conversion Ratio End Date", "Initial Conversion Ratio", "Latest Revised Conversion Ratio", _
                                    "", "", "Title")

            ' With no source rows the body is skipped and the returned table holds only the
            ' header.
            If objDataTable.Rows.Count > 0 Then

                ' Trim removes the leading space before Split. Each element is one distinct ID, in
                ' the order the IDs first appear in the query result.
                Dim arrID() As String = Split(Trim(strID), " ")
                Dim drRow() As DataRow

                For intCount As Integer = 0 To arrID.Length - 1
                    ' DataTable.Select with "ID = n" returns all conversion ratio rows of one
                    ' preference share. The IDs are numbers, so the filter needs no quotes.
                    drRow = objDataTable.Select("ID = " & arrID(intCount))

                    ' The first row of each share prints the share's full details. Later rows
                    ' blank the first six cells and print only the conversion period and ratios,
                    ' so each share appears as one block with one line per conversion period.
                    For intX As Integer = 0 To drRow.Length - 1
                        If intX = 0 Then

                            ' A RevisedRatioTo of 0 means no revision was found, and the revised
                            ' column then shows " - ". Otherwise both ratio cells start with
                            ' ConvRateFrom, and the To value is passed to formatDecimal with 6.
                            ' For example, ConvRateFrom 1, ConvRateTo 2 and RevisedRatioTo 2.5
                            ' give "1 : " followed by the six-place forms of 2 and 2.5.
                            If drRow(intX).Item("RevisedRatioTo") <> 0 Then
                                .AddDtReportRow(CStr(drRow(intX).Item("Name")), _
                                                CStr(formatDate(drRow(intX).Item("IssueDate"))), _
                                                    formatInteger(drRow(intX).Item("NoOfShares")), _
                                                        formatDecimal(CStr(drRow(intX).Item("IssuePrice")), 2), _
                                                            formatDate(drRow(intX).Item("ExpiryDate")), _
                                                                formatDecimal(CStr(drRow(intX).Item("Dividend")), 2), _
                                                                    CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                             formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                                 drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvRateTo")), 6), _
                                                                                     drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                                                        "", "", "")

                            Else
                                ' Same cells as above except the revised column, which shows " -
                                ' "; the three empty strings after it keep the row at thirteen
                                ' values.
                                .AddDtReportRow(CStr(drRow(intX).Item("Name")), _
                                                 CStr(formatDate(drRow(intX).Item("IssueDate"))), _
                                                     formatInteger(drRow(intX).Item("NoOfShares")), _
                                                         formatDecimal(CStr(drRow(intX).Item("IssuePrice")), 2), _
                                                             formatDate(drRow(intX).Item("ExpiryDate")), _
                                                                 formatDecimal(CStr(drRow(intX).Item("Dividend")), 2), _
                                                                     CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                              formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                                  drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvRateTo")), 6), _
                                                                                      " - ", "", "", "")
                            End If


                        Else

                            ' Continuation rows: six empty cells place the period and ratio values
                            ' under header columns seven to ten.
                            If drRow(intX).Item("RevisedRatioTo") <> 0 Then

                                .AddDtReportRow("", "", "", "", "", "", _
                                                            CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                     drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvRateTo")), 6), _
                                                                         drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                                            "", "", "")
                            Else
                                .AddDtReportRow("", "", "", "", "", "", _
                                                               CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                   formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                        drRow(intX).Item("ConvRateFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvRateTo")), 6), _
                                                                            " - ", "", "", "")

                            End If

                        End If

                    Next

                Next

            End If

            prepareConvPrefShareReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                       Conversion Ratio for Cumulative NON Convertible PREFERENCE SHARES REPORT
    '*************************************************************************************************
    Private Function prepareNonConvPrefShareReport(ByVal objDataTable As DataTable) As DataTable
        objBuildDataTable = New clsBuildDataTable

        With objBuildDataTable
            .BuildDataTable()

            ' Only five columns are labelled, because non-convertible shares have no conversion
            ' period or ratio.
            .AddDtReportRow("Sub Categories of Securities", "Issue Date", "Number of Securities", "Issue Price", _
                            "Redemption Date", "", "", "", "", "", "", "", "Title")

            For i As Integer = 0 To objDataTable.Rows.Count - 1

                ' The issue price is formatted to 2 decimal places here, unlike the 4 places used
                ' for full market placement and rights issues.
                .AddDtReportRow(CStr(objDataTable.Rows(i).Item("Name")), _
                                CStr(formatDate(objDataTable.Rows(i).Item("IssueDate"))), _
                                    formatInteger(objDataTable.Rows(i).Item("NoOfShares")), _
                                        formatDecimal(CStr(objDataTable.Rows(i).Item("IssuePrice")), 2), _
                                             formatDate(objDataTable.Rows(i).Item("ExpiryDate")), _
                                           "", "", "", "", "", "", "", "")

            Next

            prepareNonConvPrefShareReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                       Conversion Ratio for Convertible LOAN STOCKS REPORT
    '*************************************************************************************************
    Private Function prepareLoanStockReport(ByVal objDataTable As DataTable) As DataTable

        'Temporary to remove duplicate id
        Dim strID As String = ""
        ' Same distinct-ID gathering as in prepareConvPrefShareReport. It relies on
        ' selectLoanStock ordering by a.ID, and here the loop is also wrapped in a Rows.Count
        ' check.
        Dim intSearchID As Integer

        With objDataTable
            If .Rows.Count > 0 Then
                For intCount As Integer = 0 To .Rows.Count - 1
                    If intCount = 0 Then
                        strID = .Rows(intCount).Item("ID")
                        intSearchID = .Rows(intCount).Item("ID")
                    Else
                        If .Rows(intCount).Item("ID") <> intSearchID Then
                            strID = strID & " " & .Rows(intCount).Item("ID")
                            intSearchID = .Rows(intCount).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Nine labels. Loan stock rows have no issue price column, so every label after Number
            ' of Securities sits one column earlier than in the preference share report.
            .AddDtReportRow("Sub Categories of Securities", "Issue Date", "Number of Securities", "Redemption Date", _
                            "Interest Rate", "Conversion Ratio Start Date", _
                                "Conversion Ratio End Date", "Initial Conversion Ratio", "Latest Revised Conversion Ratio", _
                                    "", "", "", "Title")

            ' An empty query result skips the body, leaving only the header row in the returned
            ' table.
            If objDataTable.Rows.Count > 0 Then

                Dim arrID() As String = Split(Trim(strID), " ")
                Dim drRow() As DataRow

                For intCount As Integer = 0 To arrID.Length - 1
                    drRow = objDataTable.Select("ID = " & arrID(intCount))

                    For intX As Integer = 0 To drRow.Length - 1
                        If intX = 0 Then

                            If drRow(intX).Item("RevisedRatioTo") <> 0 Then
                                ' The third cell, under "Number of Securities", holds FaceValue
                                ' formatted to 2 decimals, and the fourth holds ExpiryDate under
                                ' "Redemption Date". The ratio cells use ConvFrom and ConvTo, the
                                ' column names LoanStockRatio returns.
                                .AddDtReportRow(CStr(drRow(intX).Item("Name")), _
                                                CStr(formatDate(drRow(intX).Item("IssueDate"))), _
                                                    formatDecimal(CStr(drRow(intX).Item("FaceValue")), 2), _
                                                        formatDate(drRow(intX).Item("ExpiryDate")), _
                                                            formatDecimal(CStr(drRow(intX).Item("Interest")), 2), _
                                                                    CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                             formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                                 drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                                                     drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                                                        "", "", "", "")

                            Else
                                .AddDtReportRow(CStr(drRow(intX).Item("Name")), _
                                                     CStr(formatDate(drRow(intX).Item("IssueDate"))), _
                                                         formatDecimal(CStr(drRow(intX).Item("FaceValue")), 2), _
                                                             formatDate(drRow(intX).Item("ExpiryDate")), _
                                                                 formatDecimal(CStr(drRow(intX).Item("Interest")), 2), _
                                                                         CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                                 formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                                     drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                                                         " - ", "", "", "", "")
                            End If


                        Else

                            If drRow(intX).Item("RevisedRatioTo") <> 0 Then

                                ' Continuation rows blank five cells, one fewer than the
                                ' preference share report, to line up with the shorter header.
                                .AddDtReportRow("", "", "", "", "", _
                                                            CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                     drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                                         drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                                            "", "", "", "")
                            Else
                                .AddDtReportRow("", "", "", "", "", _
                                                               CStr(formatDate(drRow(intX).Item("ConvStartDate"))), _
                                                                   formatDate(drRow(intX).Item("ConvEndDate")), _
                                                                        drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                                            " - ", "", "", "", "")

                            End If

                        End If

                    Next

                Next

            End If

            prepareLoanStockReport = .theDataTable
            .DisposeDataTable()

        End With

    End Function

    '*************************************************************************************************
    '                       Conversion Ratio for OPTION REPORT
    '*************************************************************************************************
    Private Function prepareOptionReport(ByVal objDataTable As DataTable) As DataTable
        'Temporary to remove duplicate id
        Dim strID As String = ""
        ' Same distinct-ID list, built from selectOption rows ordered by a.ID.
        Dim intSearchID As Integer

        With objDataTable
            If .Rows.Count > 0 Then
                For intCount As Integer = 0 To .Rows.Count - 1
                    If intCount = 0 Then
                        strID = .Rows(intCount).Item("ID")
                        intSearchID = .Rows(intCount).Item("ID")
                    Else
                        If .Rows(intCount).Item("ID") <> intSearchID Then
                            strID = strID & " " & .Rows(intCount).Item("ID")
                            intSearchID = .Rows(intCount).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            ' Option rows carry both an initial and a latest revised exercise price beside the
            ' conversion ratios.
            .AddDtReportRow("Sub Categories of Securities", "Issue Date", "Number of Securities", "Expiry Date", "Start Date", _
                            "End Date", "Initial Conversion Ratio", "Initial Exercise Price", _
                                "Latest Revised Conversion Ratio", "Latest Revised Exercise Price", _
                                    "", "", "Title")

            If objDataTable.Rows.Count > 0 Then

                Dim arrID() As String = Split(Trim(strID), " ")
                Dim drRow() As DataRow

                For intCount As Integer = 0 To arrID.Length - 1
                    drRow = objDataTable.Select("ID = " & arrID(intCount))

                    For intX As Integer = 0 To drRow.Length - 1
                        If intX = 0 Then

                            ' Revised values are shown only when both RevisedRatioTo and
                            ' RevisedPrice are non-zero. If either one is 0, both revised cells
                            ' show " - ", even when the other holds a revision. The And operator
                            ' here evaluates both sides.
                            If drRow(intX).Item("RevisedRatioTo") <> 0 And drRow(intX).Item("RevisedPrice") <> 0 Then
                                ' The first cell joins the sub category name and the formatted
                                ' issue date with an underscore, and the same date is repeated in
                                ' the second cell.
                                .AddDtReportRow(drRow(intX).Item("Name") & "_" & formatDate(drRow(intX).Item("IssueDate")), _
                                            formatDate(drRow(intX).Item("IssueDate")), _
                                            formatInteger(drRow(intX).Item("NoOfOption")), _
                                             formatDate(drRow(intX).Item("ExpiryDate")), _
                                             formatDate(drRow(intX).Item("ConvStartDate")), _
                                             formatDate(drRow(intX).Item("ConvEndDate")), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                 formatDecimal(drRow(intX).Item("Price"), 4), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                     formatDecimal(drRow(intX).Item("RevisedPrice"), 4), _
                                                         "", "", "")

                            Else
                                .AddDtReportRow(drRow(intX).Item("Name") & "_" & formatDate(drRow(intX).Item("IssueDate")), _
                                                          formatDate(drRow(intX).Item("IssueDate")), _
                                                          formatInteger(drRow(intX).Item("NoOfOption")), _
                                                            formatDate(drRow(intX).Item("ExpiryDate")), _
                                                            formatDate(drRow(intX).Item("ConvStartDate")), _
                                                            formatDate(drRow(intX).Item("ConvEndDate")), _
                                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                               formatDecimal(drRow(intX).Item("Price"), 4), _
                                                                 " - ", " - ", "", "", "")

                            End If


                        Else

                            ' Continuation rows leave the first four cells empty and fill the
                            ' period, initial ratio and price. They then add either the revised
                            ' pair or two dashes, under the same both-non-zero rule.
                            If drRow(intX).Item("RevisedRatioTo") <> 0 And drRow(intX).Item("RevisedPrice") <> 0 Then

                                .AddDtReportRow("", "", "", "", _
                                           formatDate(drRow(intX).Item("ConvStartDate")), _
                                             formatDate(drRow(intX).Item("ConvEndDate")), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                 formatDecimal(drRow(intX).Item("Price"), 4), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                     formatDecimal(drRow(intX).Item("RevisedPrice"), 4), _
                                                         "", "", "")
                            Else
                                .AddDtReportRow("", "", "", "", _
                                        formatDate(drRow(intX).Item("ConvStartDate")), _
                                            formatDate(drRow(intX).Item("ConvEndDate")), _
                                            drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                               formatDecimal(drRow(intX).Item("Price"), 4), _
                                                " - ", " - ", "", "", "")

                            End If

                        End If

                    Next

                Next

            End If

            prepareOptionReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function

    '*************************************************************************************************
    '                       Conversion Ratio for WARRANT REPORT
    '*************************************************************************************************
    Private Function prepareWarrantReport(ByVal objDataTable As DataTable) As DataTable
        'Temporary to remove duplicate id
        Dim strID As String = ""
        ' Same distinct-ID gathering over selectWarrant rows, which are ordered by a.ID.
        Dim intSearchID As Integer

        With objDataTable
            If .Rows.Count > 0 Then
                For intCount As Integer = 0 To .Rows.Count - 1
                    If intCount = 0 Then
                        strID = .Rows(intCount).Item("ID")
                        intSearchID = .Rows(intCount).Item("ID")
                    Else
                        If .Rows(intCount).Item("ID") <> intSearchID Then
                            strID = strID & " " & .Rows(intCount).Item("ID")
                            intSearchID = .Rows(intCount).Item("ID")
                        End If
                    End If
                Next
            End If
        End With

        objBuildDataTable = New clsBuildDataTable
        With objBuildDataTable
            .BuildDataTable()

            .AddDtReportRow("Sub Categories of Securities", "Issue Date", "Number of Securities", "Expiry Date", "Start Date", _
                            "End Date", "Initial Conversion Ratio", "Initial Exercise Price", _
                                "Latest Revised Conversion Ratio", "Latest Revised Exercise Price", _
                                    "", "", "Title")

            If objDataTable.Rows.Count > 0 Then

                Dim arrID() As String = Split(Trim(strID), " ")
                Dim drRow() As DataRow

                For intCount As Integer = 0 To arrID.Length - 1
                    drRow = objDataTable.Select("ID = " & arrID(intCount))

                    For intX As Integer = 0 To drRow.Length - 1
                        If intX = 0 Then

                            ' Same both-non-zero rule as the option report: one zero revised value
                            ' blanks both revised cells with " - ".
                            If drRow(intX).Item("RevisedRatioTo") <> 0 And drRow(intX).Item("RevisedPrice") <> 0 Then
                                ' Unlike the option report, the first cell is the sub category
                                ' name alone, passed as the row's value without CStr.
                                .AddDtReportRow(drRow(intX).Item("Name"), _
                                            formatDate(drRow(intX).Item("IssueDate")), _
                                            formatInteger(drRow(intX).Item("NoOfOption")), _
                                             formatDate(drRow(intX).Item("ExpiryDate")), _
                                             formatDate(drRow(intX).Item("ConvStartDate")), _
                                             formatDate(drRow(intX).Item("ConvEndDate")), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                 formatDecimal(drRow(intX).Item("Price"), 4), _
                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                     formatDecimal(drRow(intX).Item("RevisedPrice"), 4), _
                                                         "", "", "")

                            Else
                                .AddDtReportRow(drRow(intX).Item("Name"), _
                                                          formatDate(drRow(intX).Item("IssueDate")), _
                                                          formatInteger(drRow(intX).Item("NoOfOption")), _
                                                            formatDate(drRow(intX).Item("ExpiryDate")), _
                                                            formatDate(drRow(intX).Item("ConvStartDate")), _
                                                            formatDate(drRow(intX).Item("ConvEndDate")), _
                                                             drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                                               formatDecimal(drRow(intX).Item("Price"), 4), _
                                                                 " - ", " - ", "", "", "")

                            End If


                        Else

                            If drRow(intX).Item("RevisedRatioTo") <> 0 And drRow(intX).Item("RevisedPrice") <> 0 Then
                                .AddDtReportRow("", "", "", "", _
                                        formatDate(drRow(intX).Item("ConvStartDate")), _
                                            formatDate(drRow(intX).Item("ConvEndDate")), _
                                            drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                               formatDecimal(drRow(intX).Item("Price"), 4), _
                                            drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("RevisedRatioTo")), 6), _
                                                formatDecimal(drRow(intX).Item("RevisedPrice"), 4), _
                                                    "", "", "")
                            Else
                            ' Two dashes fill both revised cells, then three empty strings bring
                            ' the row to thirteen values.
                            .AddDtReportRow("", "", "", "", _
                                    formatDate(drRow(intX).Item("ConvStartDate")), _
                                        formatDate(drRow(intX).Item("ConvEndDate")), _
                                        drRow(intX).Item("ConvFrom") & " : " & formatDecimal(CStr(drRow(intX).Item("ConvTo")), 6), _
                                           formatDecimal(drRow(intX).Item("Price"), 4), _
                                            " - ", " - ", "", "", "")
                            End If

                        End If

                    Next

                Next

            End If

            ' The result is taken before DisposeDataTable is called, as in every other prepare
            ' function.
            prepareWarrantReport = .theDataTable
            .DisposeDataTable()

        End With
    End Function
End Module
