''' <summary>
''' Adds working columns to a share-transaction table and fills EarningsAmount by prorating
''' dividend, interest and bond-discount payments over each row's period. It then hands the table to
''' the EPS, ranking and anti-dilution steps.
''' </summary>
Public Class clsAntidilutionRI
    ''' <summary>
    ''' Read only inside UpdateDtAntiDilution, where it is the first argument of both
    ''' clsAntiDilutionRISub.Main calls whatever YearsInReport is. Nothing in this class changes it
    ''' after construction.
    ''' </summary>
    Dim intObjDataTableRowCount As Integer
    ''' <summary>
    ''' Supplies the settings this class reads: ReportMode, YearsInReport, PnLRecordType,
    ''' MarketPriceCalculateMethod, the current and corresponding year ids and to-date ids, and
    ''' their start, end and report dates. The same object is handed to clsAntiDilutionCommon, so
    ''' the EPS, ranking and test steps work from the same report parameters.
    ''' </summary>
    Dim lRptParam As New clsPrepareReport
    ''' <summary>
    ''' Both tables are reloaded by calculateEarningAmount on each run, replacing the previous
    ''' contents. dtTransEarning holds per-transaction payments from DivPaymentDetails.
    ''' dtShareEarning holds per-share monthly amounts, and the netting step lowers its expAmount
    ''' before the issuance pass reads it.
    ''' </summary>
    Private dtTransEarning, dtShareEarning As DataTable

    ''' <summary>
    ''' obj replaces the clsPrepareReport created by the field initializer. int is only passed on to
    ''' clsAntiDilutionRISub.Main.
    ''' </summary>
    Public Sub New(ByVal obj As clsPrepareReport, ByVal int As Integer)
        intObjDataTableRowCount = int
        lRptParam = obj
    End Sub

    ''' <summary>
    ''' The columns must exist before UpdateDtAntiDilution writes to them. DataColumnCollection.Add
    ''' throws on a name already present, so a given table can pass through main only once.
    ''' </summary>
    Public Sub main(ByVal objDataTable As DataTable, ByVal intRICount As Integer)
        AddXtraColToDtAntiDilution(objDataTable, intRICount)
        ' UpdateDtAntiDilution forwards intRICount to calculateEPS. The table is changed in place,
        ' so the caller sees the new columns and values in the same DataTable it passed.
        UpdateDtAntiDilution(objDataTable, intRICount)
    End Sub

    ''' <summary>
    ''' Appends twenty-two columns in one pass. For rows already in the table each new column starts
    ''' as DBNull. EarningsAmount therefore stays DBNull for any TransType that
    ''' calculateEarningAmount does not select.
    ''' </summary>
    Private Sub AddXtraColToDtAntiDilution(ByVal objDataTable As DataTable, ByVal intRICount As Integer)
        With objDataTable.Columns
            '----------------Earning per Share and Anti-dilution Test (AFS30)
            .Add("CRYdays", Type.GetType("System.Int16"))
            ' The Int16 columns accept values from -32768 to 32767. PeriodStart, PeriodEnd and
            ' ActualTransDate are typed String, which is why calculateEarningAmount compares
            ' PeriodStart and PeriodEnd with "" and passes them through CDate or formatDate before
            ' any date arithmetic.
            .Add("CRYdaysTotal", Type.GetType("System.Int16"))
            .Add("PRYdays", Type.GetType("System.Int16"))
            .Add("PRYdaysTotal", Type.GetType("System.Int16"))
            .Add("RatioFrom", Type.GetType("System.Decimal"))
            .Add("RatioTo", Type.GetType("System.Decimal"))
            .Add("MarketPrice", Type.GetType("System.Decimal"))
            .Add("ExercisePrice", Type.GetType("System.Decimal"))
            .Add("ShareAmount", Type.GetType("System.Decimal"))
            .Add("EarningsAmount", Type.GetType("System.Decimal"))
            .Add("EPS", Type.GetType("System.Decimal"))
            .Add("CREPSRanking", Type.GetType("System.Int16"))
            .Add("PREPSRanking", Type.GetType("System.Int16"))
            .Add("CRADResult", Type.GetType("System.String"))
            .Add("PRADResult", Type.GetType("System.String"))
            .Add("PeriodStart", Type.GetType("System.String"))
            .Add("PeriodEnd", Type.GetType("System.String"))
            .Add("ActualTransDate", Type.GetType("System.String"))
            .Add("RISub", Type.GetType("System.Boolean"))
            .Add("ShareStartDate", Type.GetType("System.DateTime"))
            .Add("RIId", Type.GetType("System.String"))
            .Add("RowNo", Type.GetType("System.Int32"))
            '----------------Earning per Share and Anti-dilution Test (AFS30)
        End With
    End Sub

    ''' <summary>
    ''' Runs the chain in a fixed order on one table: row numbering, clsAntiDilutionRISub,
    ''' clsAvergareMarketPrice, earnings, then EPS, ranking and the test. Row numbering has to come
    ''' before calculateEarningAmount, which sorts its first two selections by RowNo.
    ''' </summary>
    Private Sub UpdateDtAntiDilution(ByVal objDataTable As DataTable, ByVal intRICount As Integer)
        With objDataTable
            ' RowNo numbers the rows from 1 in the current table order; the earnings step selects
            ' rows in RowNo order.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Item("RowNo") = i + 1
            Next
        End With

        ' The two calls differ only in the three corresponding-year arguments. A YearsInReport of
        ' 1 or below takes the second form, so the corresponding-year properties of lRptParam are
        ' not read here in that case.
        Dim objRISubCalculation As New clsAntiDilutionRISub
        ' With a single year in the report, the corresponding-year dates are passed as empty
        ' strings.
        If lRptParam.YearsInReport > 1 Then
            objRISubCalculation.Main(intObjDataTableRowCount, objDataTable, clsLibrary.formatDate(lRptParam.CurrentYearStartDate), _
                                          clsLibrary.formatDate(lRptParam.CurrentYearEndDate), clsLibrary.formatDate(lRptParam.CurrentYearReportDate), _
                                          clsLibrary.formatDate(lRptParam.CorrespondYearStartDate), clsLibrary.formatDate(lRptParam.CorrespondYearEndDate), _
                                          clsLibrary.formatDate(lRptParam.CorrespondYearReportDate))
        Else
            objRISubCalculation.Main(intObjDataTableRowCount, objDataTable, clsLibrary.formatDate(lRptParam.CurrentYearStartDate), _
                                          clsLibrary.formatDate(lRptParam.CurrentYearEndDate), clsLibrary.formatDate(lRptParam.CurrentYearReportDate), "", "", "")
        End If


        ' Uses the same YearsInReport split as the RISub call above, with the same six date
        ' arguments. The first argument is fixed at True in both branches, and
        ' MarketPriceCalculateMethod is passed through unchanged.
        Dim objMarketPrice As New clsAvergareMarketPrice
        If lRptParam.YearsInReport > 1 Then
            objMarketPrice.MarketPriceMain(True, objDataTable, lRptParam.MarketPriceCalculateMethod, clsLibrary.formatDate(lRptParam.CurrentYearStartDate), _
                                           clsLibrary.formatDate(lRptParam.CurrentYearEndDate), clsLibrary.formatDate(lRptParam.CurrentYearReportDate), _
                                           clsLibrary.formatDate(lRptParam.CorrespondYearStartDate), clsLibrary.formatDate(lRptParam.CorrespondYearEndDate), _
                                           clsLibrary.formatDate(lRptParam.CorrespondYearReportDate))
        Else
            objMarketPrice.MarketPriceMain(True, objDataTable, lRptParam.MarketPriceCalculateMethod, clsLibrary.formatDate(lRptParam.CurrentYearStartDate), _
                                           clsLibrary.formatDate(lRptParam.CurrentYearEndDate), clsLibrary.formatDate(lRptParam.CurrentYearReportDate), "", "", "")
        End If

        ' calculateEarningAmount reads PeriodStart, PeriodEnd, RISub and ShareIssueDate, which
        ' this class never writes, so they must be set before this call. calculateEPS then runs on
        ' the filled EarningsAmount, followed by ranking and the test.
        calculateEarningAmount(objDataTable)

        Dim objEPSRA As New clsAntiDilutionCommon(lRptParam)
        objEPSRA.calculateEPS(objDataTable, intRICount)
        objEPSRA.rankEPS(objDataTable)
        objEPSRA.antiDilutionTest(objDataTable)
    End Sub

    ''' <summary>
    ''' Fills EarningsAmount in four passes after loading both tables. It nets dtShareEarning, then
    ''' handles TransType 6, 10, 12 and 18, then issuance types 9 and 11, then sets zero for types
    ''' 13 to 16, 20 and 21. DataTable.Select returns rows of objDataTable itself, so writing
    ''' EarningsAmount through them updates the caller's table directly.
    ''' </summary>
    Private Sub calculateEarningAmount(ByVal objDataTable As DataTable)
        ' strAppend1 is the possibly multi-year filter used to load both tables. strAppend2 holds
        ' a Compute expression. strAppend3 holds the single-year filter that filterString returns
        ' for the year containing each row's TransDate.
        Dim strAppend1 As String = "", strAppend2 As String = "", strAppend3 As String, strAppend4 As String = ""
        Dim strOpType As Short = lRptParam.PnLRecordType
        ' Set in every branch of the netting loop before it is subtracted, so no value carries
        ' from one dtShareEarning row to the next.
        Dim decPaymentDeductAmt As Decimal

        ' When YearsInReport > 1, strAppend1 spans both the corresponding and the current ids, so
        ' both tables hold both years and each row is narrowed later by filterString. With
        ' YearsInReport below 1, or a mode not listed here, it stays empty.
        Select Case lRptParam.ReportMode
            'Profit & Loss
            Case "YearToDate"
                ' PnLRecordType 0 bounds by MonthID and 1 by QuarterID. In YearToDate mode,
                ' CurrentYearId is that bound and the ToDateID values are the years. Example: ids
                ' 4 and 5 with CurrentYearId 30 give "YearID between 4 AND 5 AND MonthID <= 30".
                If strOpType = enuRecType.Adj Then
                    If lRptParam.YearsInReport > 1 Then
                        strAppend1 = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND " & "MonthID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        ' The single-year form uses = on the current to-date id, so no
                        ' corresponding-year rows are loaded into either table.
                        strAppend1 = "YearId = " & lRptParam.CurrentYearToDateID & " AND MonthID <= " & lRptParam.CurrentYearId
                    End If
                ElseIf strOpType = enuRecType.Edit Then
                    If lRptParam.YearsInReport > 1 Then
                        strAppend1 = "YearID between " & lRptParam.CorrespondYearToDateID & " AND " & lRptParam.CurrentYearToDateID & " AND " & "QuarterID <= " & lRptParam.CurrentYearId
                    ElseIf lRptParam.YearsInReport = 1 Then
                        strAppend1 = "YearId = " & lRptParam.CurrentYearToDateID & " AND QuarterID <= " & lRptParam.CurrentYearId
                    End If
                End If
            ' Example: CorrespondYearId 4 and CurrentYearId 5 give "YearId between 4 and 5".
            ' BETWEEN is inclusive at both ends and matches nothing when the first bound is
            ' greater than the second, so the corresponding id must not exceed the current id.
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    strAppend1 = "YearId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strAppend1 = "YearId = " & lRptParam.CurrentYearId
                End If
            ' In Quarterly and Monthly modes the two ids are period ids, and BETWEEN loads every
            ' id in the range, not just the two endpoints. Example: quarters 3 and 7 also load 4,
            ' 5 and 6. filterString later restricts each transaction to a single id.
            Case "Quarterly"
                If lRptParam.YearsInReport > 1 Then
                    strAppend1 = "QuarterId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strAppend1 = "QuarterId = " & lRptParam.CurrentYearId
                End If
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strAppend1 = "MonthId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId
                ElseIf lRptParam.YearsInReport = 1 Then
                    strAppend1 = "MonthId = " & lRptParam.CurrentYearId
                End If
        End Select

        ' Both loaders append strAppend1 straight after WHERE or AND, so they form a complete
        ' query only when a branch above has set it. Using one filter for both tables keeps their
        ' year ranges the same.
        getTransEarning(strAppend1)
        getShareEarning(strAppend1)

        '================D&I Payment from Distribution Statement================

        With dtShareEarning
            ' Nets each monthly share amount against the payments already recorded per transaction
            ' in dtTransEarning for the same YearId, QuarterId, MonthId and ShareId. Dividend rows
            ' are netted against TypeOfShare 9 PayamentAmt, Interest rows against TypeOfShare 11
            ' PayamentAmt, and any other PaymentType against TypeOfShare 11 PayBondDiscount. This
            ' must run before the issuance section, which reads expAmount.
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    ' PaymentType comes from the literal column added in getShareEarning. Rows
                    ' tagged BondDiscount are not matched by either test and fall through to the
                    ' last branch.
                    If .Rows(i)("PaymentType") = "Dividend" Then
                        ' Compute returns DBNull when no row matches. Casting that to Decimal
                        ' throws, and the Catch turns it into a zero deduction.
                        Try
                            ' Example: a Dividend row with YearId 5, QuarterId 2, MonthId 4 and
                            ' shareId 3 gives "YearId = 5 AND QuarterId = 2 AND MonthId = 4 AND
                            ' ShareId = 3 AND TypeOfShare = 9". Two matching payments of 100 and
                            ' 50 make a deduction of 150. All four ids must match, so a payment
                            ' recorded in another month is not netted against this row.
                            decPaymentDeductAmt = dtTransEarning.Compute("SUM(PayamentAmt)", "YearId = " & .Rows(i)("YearId") & " AND " & _
                                                                                        "QuarterId = " & .Rows(i)("QuarterId") & " AND " & _
                                                                                        "MonthId = " & .Rows(i)("MonthId") & " AND " & _
                                                                                        "ShareId = " & .Rows(i)("shareId") & " AND TypeOfShare = 9")
                        Catch ex As Exception
                            decPaymentDeductAmt = 0
                        End Try
                    ElseIf .Rows(i)("PaymentType") = "Interest" Then
                        Try
                            decPaymentDeductAmt = dtTransEarning.Compute("SUM(PayamentAmt)", "YearId = " & .Rows(i)("YearId") & " AND " & _
                                                                                        "QuarterId = " & .Rows(i)("QuarterId") & " AND " & _
                                                                                        "MonthId = " & .Rows(i)("MonthId") & " AND " & _
                                                                                        "ShareId = " & .Rows(i)("shareId") & " AND TypeOfShare = 11")
                        Catch ex As Exception
                            decPaymentDeductAmt = 0
                        End Try
                    Else
                        Try
                            decPaymentDeductAmt = dtTransEarning.Compute("SUM(PayBondDiscount)", "YearId = " & .Rows(i)("YearId") & " AND " & _
                                                                                        "QuarterId = " & .Rows(i)("QuarterId") & " AND " & _
                                                                                        "MonthId = " & .Rows(i)("MonthId") & " AND " & _
                                                                                        "ShareId = " & .Rows(i)("shareId") & " AND TypeOfShare = 11")
                        Catch ex As Exception
                            decPaymentDeductAmt = 0
                        End Try
                    End If

                    ' Continuing the example, an expAmount of 500 becomes 350. The lowered value
                    ' stays in dtShareEarning, where the issuance pass below sums or prorates it.
                    .Rows(i)("expAmount") -= decPaymentDeductAmt
                Next
            End If
        End With

        '================PS/LS/Bond Share have been issued and/or redeemed and/or traded AFS 5================

        Dim drTransEarning() As DataRow
        Dim drShareEarning() As DataRow

        Dim j As Integer
        ' Holds the running amount for one transaction row. It is reset to 0 before each proration
        ' loop, and in the issuance no-period branch the Compute result overwrites it.
        Dim sngOpEarning As Decimal
        Dim strFieldName As String

        ' The sort argument returns the rows in RowNo order, which is the table order numbered at
        ' the start of UpdateDtAntiDilution.
        drTransEarning = objDataTable.Select("TransType IN (6,10,12,18)", "RowNo")

        If drTransEarning.Length > 0 Then
            For i As Integer = 0 To drTransEarning.Length - 1
                ' Both columns empty means the transaction has no sub-period, so the whole amount
                ' for the TransId within the year filter is summed. These columns must hold
                ' strings here: with late binding, = between DBNull and a String throws.
                If drTransEarning(i)("PeriodStart") = "" And drTransEarning(i)("PeriodEnd") = "" Then
                    ' TransDate decides whether the current-year or the corresponding-year filter
                    ' applies. filterString covers a single year, while strAppend1 can span both.
                    If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                       drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                        ' Example in Yearly mode with CurrentYearId 5: strAppend3 becomes "YearId
                        ' = 5". Both date bounds are inclusive, so a TransDate equal to
                        ' CurrentYearEndDate counts as current year.
                        strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                    ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                    drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                        strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                    End If

                    ' Example: TransType 10, TransId 7 and strAppend3 "YearId = 5" give "TransId =
                    ' 7 and TypeOfTransaction = 1 and YearId = 5". This filter has no TypeOfShare
                    ' term, so rows of both TypeOfShare 9 and 11 carrying that TransId are summed.
                    strFieldName = "TransId = " & drTransEarning(i)("TransId")
                    ' TransType 10 and 12 take TypeOfTransaction 1, and 6 and 18 take 0. Types 12
                    ' and 18 also add PayBondDiscount.
                    Select Case drTransEarning(i)("TransType")
                        ' The four cases match the four TransType values the Select above returns,
                        ' so strAppend2 and strFieldName are set for every row that reaches this
                        ' branch.
                        Case 10
                            strAppend2 = "Sum(PayamentAmt)"
                            strFieldName = strFieldName & " and TypeOfTransaction = 1 and " & strAppend3
                        Case 12
                            strAppend2 = "Sum(PayamentAmt) + Sum(PayBondDiscount)"
                            strFieldName = strFieldName & " and TypeOfTransaction = 1 and " & strAppend3
                        Case 6
                            strAppend2 = "Sum(PayamentAmt)"
                            strFieldName = strFieldName & " and TypeOfTransaction = 0 and " & strAppend3
                        Case 18
                            strAppend2 = "Sum(PayamentAmt) + Sum(PayBondDiscount)"
                            strFieldName = strFieldName & " and TypeOfTransaction = 0 and " & strAppend3
                    End Select

                    ' When no rows match, Compute returns DBNull and it is stored in
                    ' EarningsAmount as is. Unlike the netting step above, nothing turns it into
                    ' 0.
                    drTransEarning(i)("EarningsAmount") = dtTransEarning.Compute(strAppend2, strFieldName)
                ElseIf (drTransEarning(i)("TransType") = 6 Or drTransEarning(i)("TransType") = 10) Then
                    ' Rows here have a PeriodStart or PeriodEnd, so the amount is prorated month
                    ' by month rather than summed whole. TransType 6 and 10 read TypeOfShare 9
                    ' payments and use PayamentAmt only.
                    If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                       drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                        strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                    ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                    drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                        strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                    End If

                    If drTransEarning(i)("TransType") = 6 Then
                        ' The test EndDate >= PeriodStart AND StartDate <= PeriodEnd keeps every
                        ' month that touches the period, including partly covered months at both
                        ' ends. The loop below relies on these rows keeping the ShareId, TransId,
                        ' StartDate order set in getTransEarning.
                        strFieldName = "TransId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                                                         "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "# AND TypeOfShare = 9 AND TypeOfTransaction = 0"
                    Else
                        ' TransType 10 differs from 6 only in TypeOfTransaction = 1, the same
                        ' split as the no-period branch.
                        strFieldName = "TransId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                                                         "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "# AND TypeOfShare = 9 AND TypeOfTransaction = 1"
                    End If
                    ' Example: PeriodStart 15 March and PeriodEnd 10 May select the March, April
                    ' and May payment rows. March goes to the helper and April counts in full. May
                    ' ends after PeriodEnd, so it counts whole when RISub is False and is cut at
                    ' 10 May otherwise.
                    drShareEarning = dtTransEarning.Select(strFieldName)

                    sngOpEarning = 0
                    ' With no matching payment rows the loop is skipped and EarningsAmount becomes
                    ' 0, not the DBNull that Compute gives in the no-period branch.
                    If drShareEarning.Length > 0 Then
                        ' Selected rows arrive in month order, so j = 0 is the earliest month and
                        ' the last index is the latest. The middle and last cases below rely on
                        ' that position.
                        For j = 0 To drShareEarning.Length - 1
                            ' The first month goes through the helper. It counts from
                            ' ShareIssueDate when the share was issued within the year, otherwise
                            ' from the year start, and ends at TransDate.
                            If j = 0 Then
                                ' Any TransDate outside the current year is treated as the
                                ' corresponding year.
                                If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                                    drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                                    ' Example: ShareIssueDate 15 February in a year starting 1
                                    ' January passes 15 February as strDate. An earlier issue date
                                    ' passes 1 January instead. Either way the helper uses the
                                    ' later of strDate and the month's own StartDate.
                                    If drTransEarning(i)("ShareIssueDate") >= lRptParam.CurrentYearStartDate Then
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                    Else
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CurrentYearStartDate))
                                    End If
                                Else
                                    If drTransEarning(i)("ShareIssueDate") >= lRptParam.CorrespondYearStartDate Then
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                    Else
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CorrespondYearStartDate))
                                    End If
                                End If
                            Else
                                ' Months between the first and the last are taken in full.
                                If j <> (drShareEarning.Length - 1) Then
                                    ' Only PayamentAmt is added, matching the 6 and 10 helper
                                    ' call, which leaves blnLS False.
                                    sngOpEarning += drShareEarning(j)("PayamentAmt")
                                Else
                                    ' The last month counts whole only if it reaches PeriodEnd and
                                    ' RISub is False; otherwise it is cut at PeriodEnd. With a
                                    ' single matching row only the j = 0 branch runs, and the
                                    ' helper does the clipping.
                                    If drShareEarning(j)("EndDate") >= drTransEarning(i)("PeriodEnd") And drTransEarning(i)("RISub") = False Then
                                        ' A last month that reaches PeriodEnd with RISub False is
                                        ' taken whole, even though its days after PeriodEnd are
                                        ' then included.
                                        sngOpEarning += drShareEarning(j)("PayamentAmt")
                                    Else
                                        Dim dtStartDateCalEarning As String, dtEndDateCalEarning As String, intActualDays As Integer, intActualDaysSub As Integer
                                        dtStartDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("StartDate"))
                                        dtEndDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("EndDate"))
                                        ' Example: a month of 1–30 June with PeriodEnd 20 June
                                        ' gives 20 of 30 days, so a PayamentAmt of 300 adds 200.
                                        ' The numerator counts from the month start, not from
                                        ' PeriodStart.
                                        intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                        ' Only the end is cut here. Unlike the helper, this branch
                                        ' ignores strDate, TransDate and PeriodStart. If the month
                                        ' ends before PeriodEnd, the end stays and the fraction is
                                        ' 1. For example, a month of 1–30 June with PeriodEnd 15
                                        ' July adds its whole amount.
                                        If CDate(dtEndDateCalEarning) >= CDate(drTransEarning(i)("PeriodEnd")) Then
                                            dtEndDateCalEarning = clsLibrary.formatDate(drTransEarning(i)("PeriodEnd"))
                                        Else
                                            dtEndDateCalEarning = dtEndDateCalEarning
                                        End If
                                        intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                        ' In VB, / on two Integers gives a Double, so the fraction
                                        ' is not truncated to 0.
                                        sngOpEarning += drShareEarning(j)("PayamentAmt") * (intActualDaysSub / intActualDays)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' Stores the Decimal total, which is 0 when no months matched.
                    drTransEarning(i)("EarningsAmount") = sngOpEarning
                Else
                    ' This branch takes TransType 12 and 18 with a period. They read TypeOfShare
                    ' 11 payments and add PayBondDiscount alongside PayamentAmt in every month.
                    If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                       drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                        strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                    ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                    drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                        strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                    End If

                    ' 18 uses TypeOfTransaction 0 and 12 uses 1, the same split as in the
                    ' no-period Select Case.
                    If drTransEarning(i)("TransType") = 18 Then
                        strFieldName = "TransId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                                                         "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "# AND TypeOfShare = 11 AND TypeOfTransaction = 0"
                    Else
                        strFieldName = "TransId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                                                         "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "# AND TypeOfShare = 11 AND TypeOfTransaction = 1"
                    End If
                    ' Rows come back in dtTransEarning's own order, which follows the SQL ORDER BY
                    ' ShareId, TransId, StartDate. Because the filter fixes TransId, they are in
                    ' month order whenever they share one ShareId.
                    drShareEarning = dtTransEarning.Select(strFieldName)

                    sngOpEarning = 0
                    If drShareEarning.Length > 0 Then
                        For j = 0 To drShareEarning.Length - 1
                            If j = 0 Then
                                If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                                    drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                                    If drTransEarning(i)("ShareIssueDate") >= lRptParam.CurrentYearStartDate Then
                                        ' True makes the helper add the first month's
                                        ' PayBondDiscount at the same day fraction as PayamentAmt.
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")), True)
                                    Else
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CurrentYearStartDate), True)
                                    End If
                                Else
                                    If drTransEarning(i)("ShareIssueDate") >= lRptParam.CorrespondYearStartDate Then
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")), True)
                                    Else
                                        sngOpEarning += TransWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CorrespondYearStartDate), True)
                                    End If
                                End If
                            Else
                                ' Middle months take both amounts in full.
                                If j <> (drShareEarning.Length - 1) Then
                                    sngOpEarning += drShareEarning(j)("PayamentAmt")
                                    sngOpEarning += drShareEarning(j)("PayBondDiscount")
                                Else
                                    ' Same last-month rule as the 6 and 10 path, applied to both
                                    ' amounts.
                                    If drShareEarning(j)("EndDate") >= drTransEarning(i)("PeriodEnd") And drTransEarning(i)("RISub") = False Then
                                        sngOpEarning += drShareEarning(j)("PayamentAmt")
                                        sngOpEarning += drShareEarning(j)("PayBondDiscount")
                                    Else
                                        Dim dtStartDateCalEarning As String, dtEndDateCalEarning As String, intActualDays As Integer, intActualDaysSub As Integer
                                        dtStartDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("StartDate"))
                                        dtEndDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("EndDate"))
                                        intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                        If CDate(dtEndDateCalEarning) >= CDate(drTransEarning(i)("PeriodEnd")) Then
                                            dtEndDateCalEarning = clsLibrary.formatDate(drTransEarning(i)("PeriodEnd"))
                                        Else
                                            dtEndDateCalEarning = dtEndDateCalEarning
                                        End If
                                        intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                        ' Both amounts use the one fraction. Example: 20 of 30
                                        ' days on a PayamentAmt of 300 and a PayBondDiscount of 30
                                        ' adds 200 and 20.
                                        sngOpEarning += drShareEarning(j)("PayamentAmt") * (intActualDaysSub / intActualDays)
                                        sngOpEarning += drShareEarning(j)("PayBondDiscount") * (intActualDaysSub / intActualDays)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    drTransEarning(i)("EarningsAmount") = sngOpEarning
                End If
            Next
        End If

        '================Securities Issuance Movement AFS 4================

        drTransEarning = objDataTable.Select("TransType IN (9,11)", "RowNo")
        ' The For loop runs zero times on an empty result, so no Length check is needed. TransType
        ' 9 and 11 read expAmount from dtShareEarning, already lowered by the netting step,
        ' instead of reading dtTransEarning.
        For i As Integer = 0 To drTransEarning.Length - 1
            ' Issuance rows match dtShareEarning by shareId = TransId, across every PaymentType
            ' that carries that id.
            If drTransEarning(i)("PeriodStart") = "" And drTransEarning(i)("PeriodEnd") = "" Then
                If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
               drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                    strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                End If

                ' Example: TransId 3 and strAppend3 "YearId = 5" give "shareId = 3 AND YearId =
                ' 5". Net expAmount rows of 350 and 200 then give 550.
                strFieldName = "shareId = " & drTransEarning(i)("TransId") & " AND " & strAppend3
                strAppend2 = "Sum(expAmount)"
                ' Compute on no rows returns DBNull; the Catch stores 0 instead.
                Try
                    sngOpEarning = dtShareEarning.Compute(strAppend2, strFieldName)
                Catch ex As Exception
                    sngOpEarning = 0
                End Try

                drTransEarning(i)("EarningsAmount") = sngOpEarning
            ElseIf drTransEarning(i)("TransType") = 9 Then
                ' Rows here have a period and TransType 9. They prorate expAmount month by month
                ' like the 6 and 10 path, but through IssuanceWithRIcalculationForEarningAmount.
                If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                   drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                    strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                End If

                strFieldName = "shareId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                                                 "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "#"
                ' getShareEarning's query has no ORDER BY, so this "StartDate" sort argument is
                ' what puts the months in order for the first, middle and last cases below.
                drShareEarning = dtShareEarning.Select(strFieldName, "StartDate")

                sngOpEarning = 0
                If drShareEarning.Length > 0 Then
                    For j = 0 To drShareEarning.Length - 1
                        ' The helper clips this first month to a window running from the issue or
                        ' year start to TransDate, then narrows it to PeriodStart..PeriodEnd.
                        If j = 0 Then
                            If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                                    drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                                If drTransEarning(i)("ShareIssueDate") >= lRptParam.CurrentYearStartDate Then
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                Else
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CurrentYearStartDate))
                                End If
                            Else
                                If drTransEarning(i)("ShareIssueDate") >= lRptParam.CorrespondYearStartDate Then
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                Else
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CorrespondYearStartDate))
                                End If
                            End If
                        Else
                            ' This test goes by row position. Each row after the first and before
                            ' the last is taken whole, even when two rows fall in the same month.
                            If j <> (drShareEarning.Length - 1) Then
                                sngOpEarning += drShareEarning(j)("expAmount")
                            Else
                                If drShareEarning(j)("EndDate") >= drTransEarning(i)("PeriodEnd") And drTransEarning(i)("RISub") = False Then
                                    sngOpEarning += drShareEarning(j)("expAmount")
                                Else
                                    Dim dtStartDateCalEarning As String, dtEndDateCalEarning As String, intActualDays As Integer, intActualDaysSub As Integer
                                    dtStartDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("StartDate"))
                                    dtEndDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("EndDate"))
                                    intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                    If CDate(dtEndDateCalEarning) >= CDate(drTransEarning(i)("PeriodEnd")) Then
                                        dtEndDateCalEarning = clsLibrary.formatDate(drTransEarning(i)("PeriodEnd"))
                                    Else
                                        dtEndDateCalEarning = dtEndDateCalEarning
                                    End If
                                    intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                    sngOpEarning += drShareEarning(j)("expAmount") * (intActualDaysSub / intActualDays)
                                End If
                            End If
                        End If
                    Next
                End If
                drTransEarning(i)("EarningsAmount") = sngOpEarning
            Else
                ' TransType 11 with a period. It selects and sorts as for TransType 9, but decides
                ' the first and last month by date rather than by position.
                If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                   drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                    strAppend3 = filterString(lRptParam.CurrentYearId, lRptParam.CurrentYearToDateID, strOpType)
                ElseIf drTransEarning(i)("TransDate") >= lRptParam.CorrespondYearStartDate And _
                drTransEarning(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    strAppend3 = filterString(lRptParam.CorrespondYearId, lRptParam.CorrespondYearToDateID, strOpType)
                End If

                strFieldName = "shareId = " & drTransEarning(i)("TransId") & " AND " & strAppend3 & " AND EndDate >= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodStart")) & _
                              "# AND StartDate <= #" & clsLibrary.formatDate(drTransEarning(i)("PeriodEnd")) & "#"
                drShareEarning = dtShareEarning.Select(strFieldName, "StartDate")

                sngOpEarning = 0
                If drShareEarning.Length > 0 Then
                    For j = 0 To drShareEarning.Length - 1
                        ' For TransType 11 a month may give two rows for this id, Interest and
                        ' BondDiscount, so every row of the first month and of the last month gets
                        ' the boundary treatment.
                        If drShareEarning(j)("StartDate") = drShareEarning(0)("StartDate") Then
                            If drTransEarning(i)("TransDate") >= lRptParam.CurrentYearStartDate And _
                                    drTransEarning(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                                If drTransEarning(i)("ShareIssueDate") >= lRptParam.CurrentYearStartDate Then
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                Else
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CurrentYearStartDate))
                                End If
                            Else
                                If drTransEarning(i)("ShareIssueDate") >= lRptParam.CorrespondYearStartDate Then
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(drTransEarning(i)("ShareIssueDate")))
                                Else
                                    sngOpEarning += IssuanceWithRIcalculationForEarningAmount(drTransEarning, i, drShareEarning, j, clsLibrary.formatDate(lRptParam.CorrespondYearStartDate))
                                End If
                            End If
                        Else
                            ' Example: January to March, with an Interest and a BondDiscount row
                            ' each month, gives six rows. Both January rows go through the helper
                            ' and both February rows count whole. Both March rows get the
                            ' last-month rule, because each test compares the row's date with the
                            ' first or last row's date.
                            If drShareEarning(j)("EndDate") <> drShareEarning(drShareEarning.Length - 1)("EndDate") Then
                                sngOpEarning += drShareEarning(j)("expAmount")
                            Else
                                ' Same rule as the position-based paths: the last month counts
                                ' whole if it reaches PeriodEnd and RISub is False. Otherwise it
                                ' is cut at PeriodEnd, counting from the month start.
                                If drShareEarning(j)("EndDate") >= drTransEarning(i)("PeriodEnd") And drTransEarning(i)("RISub") = False Then
                                    sngOpEarning += drShareEarning(j)("expAmount")
                                Else
                                    Dim dtStartDateCalEarning As String, dtEndDateCalEarning As String, intActualDays As Integer, intActualDaysSub As Integer
                                    dtStartDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("StartDate"))
                                    dtEndDateCalEarning = clsLibrary.formatDate(drShareEarning(j)("EndDate"))
                                    intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                    If CDate(dtEndDateCalEarning) >= CDate(drTransEarning(i)("PeriodEnd")) Then
                                        dtEndDateCalEarning = clsLibrary.formatDate(drTransEarning(i)("PeriodEnd"))
                                    Else
                                        dtEndDateCalEarning = dtEndDateCalEarning
                                    End If
                                    intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
                                    sngOpEarning += drShareEarning(j)("expAmount") * (intActualDaysSub / intActualDays)
                                End If
                            End If
                        End If
                    Next
                End If
                drTransEarning(i)("EarningsAmount") = sngOpEarning
            End If
        Next

        '================Quota Share Redemption AFS 9================

        drTransEarning = objDataTable.Select("TransType IN (13,14,15,16,20,21)")
        ' Redemption types get an EarningsAmount of 0.
        If drTransEarning.Length > 0 Then
            ' These rows are set to 0 whatever their period or dates, so no payment data is read
            ' for them.
            For i As Integer = 0 To drTransEarning.Length - 1
                drTransEarning(i)("EarningsAmount") = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads per-transaction payments for TypeOfShare 9 and 11, with StartDate and EndDate taken
    ''' from PeriodMonth for each MonthId. The ORDER BY applies to the whole UNION and gives the
    ''' month order the proration loops depend on. UNION drops rows that are identical in every
    ''' selected column, so two such payments count once.
    ''' </summary>
    Private Sub getTransEarning(ByVal _strAppend As String)
        ' The filter is inserted into both halves of the UNION, so TypeOfShare 9 and 11 rows cover
        ' the same year range.
        Dim strAppend As String = _strAppend
        ' Each half fetches StartDate and EndDate with a subquery on PeriodMonth by MonthId. A
        ' MonthId with no PeriodMonth row gives NULL dates. DataTable filter comparisons with null
        ' are false, so such rows are not picked by the date conditions in the proration passes.
        Dim strSQL As String = "SELECT ShareId, TypeOfShare, TransId, TypeOfTransaction, PayamentAmt, PayBondDiscount, YearId, MonthId, QuarterId, " & _
                                "(SELECT StartDate FROM PeriodMonth WHERE Id = a.MonthId) AS StartDate, (SELECT EndDate FROM PeriodMonth WHERE Id = a.MonthId) AS EndDate FROM DivPaymentDetails AS a WHERE TypeOfShare = 9 AND " & strAppend

        strSQL = strSQL & " UNION SELECT ShareId, TypeOfShare, TransId, TypeOfTransaction, PayamentAmt, PayBondDiscount, YearId, MonthId, QuarterId, " & _
                                "(SELECT StartDate FROM PeriodMonth WHERE Id = a.MonthId) AS StartDate, (SELECT EndDate FROM PeriodMonth WHERE Id = a.MonthId) AS EndDate FROM DivPaymentDetails AS a WHERE TypeOfShare = 11 AND " & strAppend & _
                                " ORDER BY ShareId, TransId, StartDate"

        ' The loaded table replaces dtTransEarning, and calculateEarningAmount reads it only after
        ' both loaders have run.
        dtTransEarning = clsLibrary.dtblMainWithName(strSQL, "dtTransEarning")
    End Sub
    ''' <summary>
    ''' Loads the monthly amounts into one expAmount column. The literal PaymentType tells the
    ''' netting loop which dtTransEarning column and which TypeOfShare to subtract.
    ''' </summary>
    Private Sub getShareEarning(ByVal _strAppend As String)
        Dim strAppend As String = _strAppend
        ' The UNION takes its column names from the first SELECT, so all three parts appear under
        ' shareId and expAmount. Each part carries a different PaymentType, so UNION can merge
        ' only identical rows within one source table, never rows from two.
        Dim strSQL As String = "SELECT PrefShareId AS shareId, DividentAmt AS expAmount, YearId, QuarterId, MonthId, ""Dividend"" AS PaymentType, " & _
                                "(SELECT StartDate FROM PeriodMonth WHERE Id = a.MonthId) AS StartDate, (SELECT EndDate FROM PeriodMonth WHERE Id = a.MonthId) AS EndDate FROM DivPaymentPSMonthly AS a WHERE " & strAppend & _
                                " UNION SELECT LSId AS ShareId, DividentAmt AS expAmount, YearId, QuarterId, MonthId, ""Interest"" AS PaymentType, " & _
                                "(SELECT StartDate FROM PeriodMonth WHERE Id = a.MonthId) AS StartDate, (SELECT EndDate FROM PeriodMonth WHERE Id = a.MonthId) AS EndDate FROM DivPaymentLSMonthly AS a WHERE " & strAppend & _
                                " UNION SELECT LSId AS ShareId, DividentAmt AS expAmount, YearId, QuarterId, MonthId, ""BondDiscount"" AS PaymentType, " & _
                                "(SELECT StartDate FROM PeriodMonth WHERE Id = a.MonthId) AS StartDate, (SELECT EndDate FROM PeriodMonth WHERE Id = a.MonthId) AS EndDate FROM DivPaymentDisLSMonthly AS a WHERE " & strAppend
        ' No ORDER BY is given here, so the proration passes that need month order pass a sort to
        ' Select.
        dtShareEarning = clsLibrary.dtblMainWithName(strSQL, "dtShareEarning")
    End Sub
    ''' <summary>
    ''' Builds a filter for a single year. Example in YearToDate mode with intProfitType 0:
    ''' filterString(30, 5, 0) gives "YearId = 5 AND MonthId &lt;= 30". An unknown ReportMode, or an
    ''' intProfitType other than 0 or 1, returns an empty string.
    ''' </summary>
    Private Function filterString(ByVal intYearID As Integer, ByVal intYTDID As Integer, ByVal intProfitType As Short) As String
        ' Returns a one-year filter that calculateEarningAmount joins with a TransId or shareId
        ' term. The ids that strAppend1 combined with BETWEEN are compared here with =.
        Dim strAppend As String = ""
        Select Case lRptParam.ReportMode
            Case "YearToDate"
                If intProfitType = enuRecType.Adj Then
                    ' In YearToDate mode the arguments swap roles: intYTDID is the YearId and
                    ' intYearID the MonthId or QuarterId upper bound. This matches the single-year
                    ' form of strAppend1.
                    strAppend = "YearId = " & intYTDID & " AND " & "MonthId <= " & intYearID
                ElseIf intProfitType = enuRecType.Edit Then
                    strAppend = "YearId = " & intYTDID & " AND " & "QuarterId <= " & intYearID
                End If
            ' Yearly, Quarterly and Monthly modes use intYearID alone and ignore intYTDID and
            ' intProfitType.
            Case "Yearly"
                strAppend = "YearId = " & intYearID
            Case "Quarterly"
                strAppend = "QuarterId = " & intYearID
            Case "Monthly"
                strAppend = "MonthId = " & intYearID
        End Select

        Return strAppend
    End Function
    ''' <summary>
    ''' Uses the same day fraction as TransWithRIcalculationForEarningAmount, but applied to
    ''' expAmount from dtShareEarning instead of PayamentAmt.
    ''' </summary>
    Private Function IssuanceWithRIcalculationForEarningAmount(ByVal dr() As DataRow, ByVal intDRRowIndex As Integer, ByVal drCal() As DataRow, ByVal intDrCalRowIndex As Integer, ByVal strDate As String) As Decimal
        ' Example: a March month of 1–31 with strDate 10 March and TransDate 25 March gives a
        ' window of 10–25 March, 16 days. PeriodStart 15 March and PeriodEnd 31 March narrow it to
        ' 15–25 March, 11 days, so an expAmount of 310 yields 213.125.
        Dim intActualDays, intActualDaysSub As Integer, dtStartDateCalEarning, dtEndDateCalEarning As String
        Dim decPeriodBonusIssueAmt As Decimal

        ' The window starts at the later of strDate and the month's StartDate. strDate is the
        ' share issue date or the year start, as the caller chose.
        If CDate(strDate) >= drCal(intDrCalRowIndex)("StartDate") Then
            dtStartDateCalEarning = strDate
        Else
            dtStartDateCalEarning = clsLibrary.formatDate(drCal(intDrCalRowIndex)("StartDate"))
        End If
        ' The window ends at the earlier of the month's EndDate and TransDate.
        If drCal(intDrCalRowIndex)("EndDate") >= dr(intDRRowIndex)("TransDate") Then
            dtEndDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("TransDate"))
        Else
            dtEndDateCalEarning = clsLibrary.formatDate(drCal(intDrCalRowIndex)("EndDate"))
        End If
        ' This count is the denominator. It is positive only when the window start is on or before
        ' its end, so strDate and the month start must not fall after TransDate for the ratio to
        ' be a proportion.
        intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1

        ' The numerator span is the same window narrowed to PeriodStart..PeriodEnd, so when the
        ' period overlaps the window the fraction is at most 1.
        If CDate(dtStartDateCalEarning) >= CDate(dr(intDRRowIndex)("PeriodStart")) Then
            dtStartDateCalEarning = dtStartDateCalEarning
        Else
            dtStartDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("PeriodStart"))
        End If
        If CDate(dtEndDateCalEarning) >= CDate(dr(intDRRowIndex)("PeriodEnd")) Then
            dtEndDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("PeriodEnd"))
        Else
            dtEndDateCalEarning = dtEndDateCalEarning
        End If
        intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
        decPeriodBonusIssueAmt += drCal(intDrCalRowIndex)("expAmount") * (intActualDaysSub / intActualDays)
        ' Each call returns a fresh amount for one month, which the caller adds to its running
        ' total.
        Return decPeriodBonusIssueAmt
    End Function
    ''' <summary>
    ''' Prorates one payment month for a transaction. The denominator counts days from the later of
    ''' strDate and the month start to the earlier of the month end and TransDate. The numerator
    ''' clips that same window to PeriodStart..PeriodEnd. Example: a month of 1–31 March, a strDate
    ''' before it and a TransDate of 20 March give 20 days; PeriodStart 11 March and PeriodEnd 31
    ''' March give 10 days; so a PayamentAmt of 400 yields 200.
    ''' </summary>
    Private Function TransWithRIcalculationForEarningAmount(ByVal dr() As DataRow, ByVal intDRRowIndex As Integer, ByVal drCal() As DataRow, ByVal intDrCalRowIndex As Integer, ByVal strDate As String, Optional ByVal blnLS As Boolean = False) As Decimal
        Dim intActualDays, intActualDaysSub As Integer, dtStartDateCalEarning, dtEndDateCalEarning As String
        Dim decPeriodBonusIssueAmt As Decimal

        If CDate(strDate) >= drCal(intDrCalRowIndex)("StartDate") Then
            dtStartDateCalEarning = strDate
        Else
            dtStartDateCalEarning = clsLibrary.formatDate(drCal(intDrCalRowIndex)("StartDate"))
        End If
        ' The TransDate cut applies only to the month that contains or precedes TransDate.
        ' Example: a month of 1–31 January with TransDate 20 March keeps 31 January as the window
        ' end.
        If drCal(intDrCalRowIndex)("EndDate") >= dr(intDRRowIndex)("TransDate") Then
            dtEndDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("TransDate"))
        Else
            dtEndDateCalEarning = clsLibrary.formatDate(drCal(intDrCalRowIndex)("EndDate"))
        End If
        intActualDays = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1

        If CDate(dtStartDateCalEarning) >= CDate(dr(intDRRowIndex)("PeriodStart")) Then
            dtStartDateCalEarning = dtStartDateCalEarning
        Else
            dtStartDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("PeriodStart"))
        End If
        If CDate(dtEndDateCalEarning) >= CDate(dr(intDRRowIndex)("PeriodEnd")) Then
            dtEndDateCalEarning = clsLibrary.formatDate(dr(intDRRowIndex)("PeriodEnd"))
        Else
            dtEndDateCalEarning = dtEndDateCalEarning
        End If
        intActualDaysSub = DateDiff(DateInterval.Day, CDate(dtStartDateCalEarning), CDate(dtEndDateCalEarning)) + 1
        decPeriodBonusIssueAmt += drCal(intDrCalRowIndex)("PayamentAmt") * (intActualDaysSub / intActualDays)
        ' PayBondDiscount is added at the same fraction. The TransType 12 and 18 path passes True;
        ' the 6 and 10 path leaves it False.
        If blnLS Then
            decPeriodBonusIssueAmt += drCal(intDrCalRowIndex)("PayBondDiscount") * (intActualDaysSub / intActualDays)
        End If

        Return decPeriodBonusIssueAmt
    End Function
End Class
