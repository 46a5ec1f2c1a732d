' Builds and runs a SQL query that gathers payment amounts booked against conversion and
' redemption transactions for three instrument kinds (preference share dividends, loan stock
' interest and loan stock bond discount), limited to the report period.
' LoadExpensesWhenConvOrRedeem first turns the report settings held in lRptParam (ReportMode,
' PnLRecordType, YearsInReport and the period ids) into a WHERE fragment. It then asks
' LoadExpensesWhenConvOrRedeemStatement for a conversion SELECT and a redemption SELECT. Each
' SELECT ends in "AND ", so the period fragment is appended to it, and the two are joined with
' UNION before clsLibrary.dtblMain runs them. joinIssueTable separately copies an array of
' DataRows into a new table with a fixed set of typed columns.
Imports System.Data.SqlClient

Partial Public Class clsPnlCalculateExpensesWithRI

    ''' <summary>
    ''' Returns one table holding both conversion and redemption rows for strType, each tagged by
    ''' its TransType column. The period filter lStmt04 has to be built before either SELECT is
    ''' assembled, because the same fragment ends both halves of the UNION.
    ''' </summary>
    Private Function LoadExpensesWhenConvOrRedeem(ByVal strType As String) As DataTable
        ' Receives the full SQL text. It stays empty when strType matches none of the three cases
        ' below.
        Dim lStmt As String = ""
        ' Period condition shared by both SELECTs. It stays empty when no branch below assigns it,
        ' for example when YearsInReport is below 1.
        Dim lStmt04 As String = ""
        ' Loop counter passed to the statement builder: 0 selects the conversion query and 1 the
        ' redemption query.
        Dim lType As Short

        'YearId, monthId & StartDate, EndDate


        Select Case lRptParam.ReportMode
            ' Year-to-date filters bound the year range and then cap the period column at
            ' lRptParam.CurrentYearId. For Adj records the cap is applied to MonthID; for Edit
            ' records it is applied to QuarterID.
            Case "YearToDate"
                ' PnLRecordType is cast to enuRecType. Any value other than Adj or Edit leaves
                ' lStmt04 empty in year-to-date mode.
                Select Case CType(lRptParam.PnLRecordType, enuRecType)
                    Case enuRecType.Adj
                        'As Primary account used actual Year ragre, the Monthi range used to be lastMonthId of the Year
                        If lRptParam.YearsInReport > 1 Then
                            ' Covers several report years. With CorrespondYearToDateID = 3,
                            ' CurrentYearToDateID = 5 and CurrentYearId = 58, this gives
                            ' "DivPaymentDetails.YearID between 3 AND 5 AND MonthID <= 58".
                            lStmt04 = "DivPaymentDetails.YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND " & "MonthID <= " & lRptParam.CurrentYearId
                        ElseIf lRptParam.YearsInReport = 1 Then
                            lStmt04 = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearToDateID & " AND MonthID <= " & lRptParam.CurrentYearId
                        End If
                    ' Same year bounds as Adj, but the cap is placed on
                    ' DivPaymentDetails.QuarterID instead of MonthID.
                    Case enuRecType.Edit 'Edit mode 
                        If lRptParam.YearsInReport > 1 Then
                            lStmt04 = "DivPaymentDetails.YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND " & "DivPaymentDetails.QuarterID <= " & lRptParam.CurrentYearId
                        ElseIf lRptParam.YearsInReport = 1 Then
                            lStmt04 = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearToDateID & " AND " & "DivPaymentDetails.QuarterID <= " & lRptParam.CurrentYearId
                        End If
                End Select

            ' Yearly mode filters on DivPaymentDetails.YearId alone. It uses a range when more
            ' than one year is reported and equality when only one is.
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    lStmt04 = "DivPaymentDetails.YearId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    lStmt04 = "DivPaymentDetails.YearId = " & lRptParam.CurrentYearId
                End If
            Case "Quarterly"
                ' For Adj records the quarter is not filtered directly. Each quarter id is first
                ' turned into the span of PeriodMonth ids that belong to it, and rows are matched
                ' on MonthId.
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    'As Primary account used actual Year range, the Month range used to be lastMonthId of the Year
                    If lRptParam.YearsInReport > 1 Then
                        Dim MinMonthId, MaxMonthId, MinMonthIdOf1stYr, MaxMonthIdOf1stYr As Integer
                        ' Each of these four lookups is a separate database round trip, made while
                        ' the filter is being built.
                        MinMonthId = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        MaxMonthId = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        MinMonthIdOf1stYr = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        MaxMonthIdOf1stYr = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CorrespondYearId)
                        ' Uses two separate month spans rather than one BETWEEN, so months lying
                        ' between the two quarters are left out. For example, if quarter 8 holds
                        ' months 22–24 and quarter 4 holds months 10–12, the filter becomes
                        ' "((MonthId BETWEEN 22 AND 24) OR (MonthId BETWEEN 10 AND 12))". The
                        ' outer parentheses keep the OR from binding to the earlier "PayamentAmt >
                        ' 0" condition.
                        lStmt04 = "((MonthId BETWEEN " & MinMonthId & " AND " & MaxMonthId & ") OR (MonthId BETWEEN " & MinMonthIdOf1stYr & " AND " & MaxMonthIdOf1stYr & "))"
                    Else
                        ' Single-year Adj case: only the current quarter's month span is used.
                        Dim MinMonthId, MaxMonthId As Integer
                        MinMonthId = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        MaxMonthId = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & lRptParam.CurrentYearId)
                        lStmt04 = "MonthId BETWEEN " & MinMonthId & " AND " & MaxMonthId
                    End If
                Else 'Edit mode
                    ' Edit records filter on DivPaymentDetails.QuarterId directly, with no lookup
                    ' in PeriodMonth.
                    If lRptParam.YearsInReport > 1 Then
                        lStmt04 = "DivPaymentDetails.QuarterId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        lStmt04 = "DivPaymentDetails.QuarterId = " & lRptParam.CurrentYearId
                    End If
                End If
            ' Monthly mode treats CorrespondYearId and CurrentYearId as month ids and compares
            ' them with MonthId.
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    lStmt04 = "MonthId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    lStmt04 = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select

        ' All three cases follow the same two-pass pattern. The first pass starts lStmt with the
        ' conversion query and the second appends the redemption query.
        Select Case strType
            Case "PrefShareDiv"
                For lType = 0 To 1
                    If lType = 0 Then 'Conversion
                        ' The statement builder returns text ending in "AND ", so lStmt04
                        ' completes the WHERE clause of this half.
                        lStmt = LoadExpensesWhenConvOrRedeemStatement(strType, lType) & lStmt04
                    Else 'Redemption
                        ' UNION, not UNION ALL, drops rows that are identical in every column. The
                        ' literal TransType keeps a conversion row and a redemption row apart even
                        ' when every other value matches.
                        lStmt &= " UNION " & LoadExpensesWhenConvOrRedeemStatement(strType, lType) & lStmt04
                    End If
                Next
            Case "LoanStockInt"
                For lType = 0 To 1
                    If lType = 0 Then 'Conversion
                        lStmt = LoadExpensesWhenConvOrRedeemStatement(strType, lType) & lStmt04
                    Else 'Redemption
                        lStmt &= " UNION " & LoadExpensesWhenConvOrRedeemStatement(strType, lType) & lStmt04
                    End If
                Next

            Case "LoanStockBond"
                For lType = 0 To 1
                    If lType = 0 Then 'Conversion
                        lStmt = LoadExpensesWhenConvOrRedeemStatement("LoanStockBond", lType) & lStmt04
                    Else 'Redemption
                        lStmt &= " UNION " & LoadExpensesWhenConvOrRedeemStatement("LoanStockBond", lType) & lStmt04
                    End If
                Next


        End Select

        ' Runs the assembled SQL through the shared library helper and returns the resulting
        ' table.
        LoadExpensesWhenConvOrRedeem = clsLibrary.dtblMain(lStmt)

    End Function

    ''' <summary>
    ''' Returns the SELECT for one instrument kind and one transaction side: i = 0 gives conversion
    ''' and any other value gives redemption. The text ends in "AND " so the caller can append a
    ''' period condition. An unknown strType returns an empty string.
    ''' </summary>
    Private Function LoadExpensesWhenConvOrRedeemStatement(ByVal strType As String, ByVal i As Short) As String
        Dim lStmt As String = ""

        Select Case strType
            Case "PrefShareDiv"
                If i = 0 Then 'Conversion
                    ' Joins the payment details to the share, its subcategory, the transaction
                    ' table and PeriodMonth, and reads StartDate and EndDate from PeriodMonth.
                    ' Only rows with a positive PayamentAmt are kept, which is aliased as
                    ' PaymentAmt so all variants share one column name.
                    lStmt = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                            "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, DivPaymentDetails.MonthId, StartDate, EndDate, ""Conversion"" AS TransType " & _
                            "FROM PeriodMonth INNER JOIN (PrefTrans INNER JOIN ((DivPaymentDetails INNER JOIN PrefShare ON DivPaymentDetails.ShareId = PrefShare.ID) " & _
                            "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefTrans.ID = DivPaymentDetails.TransId) ON " & _
                            "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayamentAmt > 0 AND "
                Else 'Redemption
                    ' Same shape as the conversion query, except TransId is matched against
                    ' PrefRedemption instead of PrefTrans.
                    lStmt = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                            "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, DivPaymentDetails.MonthId, StartDate, EndDate, ""Redemption"" AS TransType " & _
                            "FROM PeriodMonth INNER JOIN (PrefRedemption INNER JOIN ((DivPaymentDetails INNER JOIN PrefShare ON DivPaymentDetails.ShareId = PrefShare.ID) " & _
                            "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefRedemption.ID = DivPaymentDetails.TransId) ON " & _
                            "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayamentAmt > 0 AND "
                End If
            ' Loan stock interest uses the same columns, but joins LoanStock in place of PrefShare
            ' and LoanStockTrans or LoanStockRedemption as the transaction table.
            Case "LoanStockInt"
                If i = 0 Then 'Conversion
                    lStmt = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                            "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, MonthId, StartDate, EndDate, ""Conversion"" AS TransType " & _
                            "FROM PeriodMonth INNER JOIN (LoanStockTrans INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                            "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockTrans.ID = DivPaymentDetails.TransId) ON " & _
                            "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayamentAmt > 0 AND "
                Else 'Redemption
                    lStmt = "SELECT PayamentAmt AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                             "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, MonthId, StartDate, EndDate, ""Redemption"" AS TransType " & _
                             "FROM PeriodMonth INNER JOIN (LoanStockRedemption INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                             "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.ID = DivPaymentDetails.TransId) ON " & _
                             "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayamentAmt > 0 AND "
                End If
            ' Bond discount reads PayBondDiscount instead of PayamentAmt and aliases it to
            ' PaymentAmt. Rows are therefore filtered on a positive discount rather than a
            ' positive payment, so the UNION halves and later code see the same column layout.
            Case "LoanStockBond"
                If i = 0 Then 'Conversion
                    lStmt = "SELECT PayBondDiscount AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                            "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, MonthId, StartDate, EndDate, ""Conversion"" AS TransType " & _
                            "FROM PeriodMonth INNER JOIN (LoanStockTrans INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                            "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockTrans.ID = DivPaymentDetails.TransId) ON " & _
                            "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayBondDiscount > 0 AND "
                Else 'Redemption
                    lStmt = "SELECT PayBondDiscount AS PaymentAmt, ShareId, TransId, Name, TransDate, IssueDate, ExpiryDate, SubCategoryID AS SubCatId, " & _
                             "DivPaymentDetails.YearId, DivPaymentDetails.QuarterId, MonthId, StartDate, EndDate, ""Redemption"" AS TransType " & _
                             "FROM PeriodMonth INNER JOIN (LoanStockRedemption INNER JOIN ((DivPaymentDetails INNER JOIN LoanStock ON DivPaymentDetails.ShareId = LoanStock.ID) " & _
                             "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.ID = DivPaymentDetails.TransId) ON " & _
                             "PeriodMonth.Id = DivPaymentDetails.MonthId WHERE PayBondDiscount > 0 AND "
                End If
        End Select

        Return lStmt

    End Function

    ''' <summary>
    ''' Copies the given rows into a new table with twelve typed columns. Every source row must
    ''' contain each named column, because reading a missing column from a DataRow throws. An empty
    ''' array returns the empty table with its columns already defined.
    ''' </summary>
    Private Function joinIssueTable(ByVal dr() As DataRow) As DataTable
        Dim ldt As New DataTable
        With ldt.Columns
            .Add("PaymentAmt", GetType(Decimal))
            .Add("ShareId", GetType(Integer))
            .Add("SubCatName", GetType(String))
            .Add("TransDate", GetType(Date))
            .Add("IssueDate", GetType(Date))
            .Add("ExpiryDate", GetType(Date))
            .Add("SubCatId", GetType(Integer))

            .Add("YearId", GetType(Integer))
            .Add("QuarterId", GetType(Integer))
            .Add("MonthId", GetType(Integer))
            .Add("StartDate", GetType(Date))
            .Add("EndDate", GetType(Date))

        End With

        For i As Integer = 0 To dr.Length - 1
            With ldt
                ' Adds a blank row, then fills it through the last row index. Column values are
                ' converted to the declared types on assignment, so a value that cannot be
                ' converted raises an error here.
                .Rows.Add()
                .Rows(.Rows.Count - 1)("PaymentAmt") = dr(i)("PaymentAmt")
                .Rows(.Rows.Count - 1)("ShareId") = dr(i)("ShareId")
                .Rows(.Rows.Count - 1)("SubCatName") = dr(i)("SubCatName")
                .Rows(.Rows.Count - 1)("TransDate") = dr(i)("TransDate")
                .Rows(.Rows.Count - 1)("IssueDate") = dr(i)("IssueDate")
                .Rows(.Rows.Count - 1)("ExpiryDate") = dr(i)("ExpiryDate")
                .Rows(.Rows.Count - 1)("SubCatId") = dr(i)("SubCatId")

                .Rows(.Rows.Count - 1)("YearId") = dr(i)("YearId")
                .Rows(.Rows.Count - 1)("QuarterId") = dr(i)("QuarterId")
                .Rows(.Rows.Count - 1)("MonthId") = dr(i)("MonthId")
                .Rows(.Rows.Count - 1)("StartDate") = dr(i)("StartDate")
                .Rows(.Rows.Count - 1)("EndDate") = dr(i)("EndDate")
            End With
        Next
        ' The returned table is new and not linked to the tables the source rows came from.
        Return ldt
    End Function

End Class
