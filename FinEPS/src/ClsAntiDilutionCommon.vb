''' <summary>
''' Computes, ranks and tests diluted earnings-per-share figures held in one shared DataTable, in
''' three stages that must run in order: calculateEPS fills each row's shareAmount and eps, rankEPS
''' numbers the rows of each report year into CREPSRanking or PREPSRanking, and antiDilutionTest
''' walks those rankings to write Pass or Fail into CRADResult or PRADResult. A row belongs to the
''' current or the corresponding year according to its TransDate, checked against the date ranges in
''' the clsPrepareReport passed to the constructor. That object also supplies the rights-issue rows,
''' the flags and the year totals. Transaction types 13, 14, 15, 16, 20 and 21 are handled apart
''' from all other types at every stage: their share amount carries an exercise-price term, and
''' ranking and testing place them separately.
''' </summary>
Public Class clsAntiDilutionCommon
    ''' <summary>
    ''' The instance created here is replaced in the constructor, so every method works on the
    ''' caller's report object.
    ''' </summary>
    Private lRptParam As New clsPrepareReport

    Sub New(ByVal obj As clsPrepareReport)
        ' Every method reads its date ranges, flags, rights-issue rows and year totals from this
        ' object, so it must be filled before any of them runs.
        lRptParam = obj
    End Sub
    ''' <summary>
    ''' Constructing the EPS in the Ratio Analysis
    ''' </summary>
    ''' <param name="objDataTable">Combined Right Issue, Bonus Issue, Securities and Cashflow having table</param>
    Public Sub calculateEPS(ByVal objDataTable As DataTable, ByVal intRICount As Integer)
        Dim i, j, k As Integer
        Dim dRow As DataRow

        ' With no rights issues counted there is nothing to adjust, so the whole table goes
        ' through calculateEPSnoSplit, which has no rights-issue price step.
        If intRICount = 0 Then
            calculateEPSnoSplit(objDataTable)
        Else
            ' A RISplitOnPeriod of 1 also takes the plain path; any other value runs the loop
            ' below, which can add the rights-issue price factor.
            If lRptParam.RISplitOnPeriod = 1 Then
                calculateEPSnoSplit(objDataTable)
            Else
                With objDataTable
                    For i = 0 To .Rows.Count - 1

                        dRow = .Rows(i)

                        ' Rows are changed in place. A row whose TransDate falls in neither year
                        ' keeps the shareAmount it already had, and the rights-issue step and the
                        ' eps division below still work on that old value.
                        Select Case dRow.Item("transType")
                            ' For these types, the day-weighted share amount is multiplied by
                            ' RatioTo times (1 - ExercisePrice / MarketPrice), divided by
                            ' RatioFrom, so only the part of the ratio not covered at market price
                            ' counts.
                            Case 13, 14, 15, 16, 20, 21

                                If dRow.Item("TransDate") >= lRptParam.CurrentYearStartDate And dRow.Item("TransDate") <= lRptParam.CurrentYearEndDate Then
                                    Try
                                        ' Example: Balance 1000, CRYDays 182 of 365, RatioTo 2,
                                        ' ExercisePrice 5, MarketPrice 10, RatioFrom 1 gives 1000
                                        ' × 0.4986 × (2 - 1) / 1 ≈ 498.6, which the next line
                                        ' rounds to 499. An ExercisePrice above MarketPrice makes
                                        ' the bracket negative, so shareAmount drops below zero.
                                        dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("CRYDays") / dRow.Item("CRYDaysTotal"))) * ((dRow.Item("RatioTo") - ((dRow.Item("RatioTo") * dRow.Item("ExercisePrice")) / dRow.Item("MarketPrice"))) / dRow.Item("RatioFrom"))
                                        dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                    Catch ex As Exception
                                        ' When the calculation throws, a zero MarketPrice falls
                                        ' back to the plain ratio without the exercise-price term,
                                        ' and any other failure sets shareAmount to 0.
                                        If dRow.Item("MarketPrice") = 0.0 Then
                                            dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("CRYDays") / dRow.Item("CRYDaysTotal"))) * (dRow.Item("RatioTo") / dRow.Item("RatioFrom"))
                                            dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                        Else
                                            dRow.Item("shareAmount") = 0
                                        End If
                                    End Try
                                ElseIf dRow.Item("TransDate") >= lRptParam.CorrespondYearStartDate And dRow.Item("TransDate") <= lRptParam.CorrespondYearEndDate Then
                                    Try
                                        dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("PRYDays") / dRow.Item("PRYDaysTotal"))) * ((dRow.Item("RatioTo") - ((dRow.Item("RatioTo") * dRow.Item("ExercisePrice")) / dRow.Item("MarketPrice"))) / dRow.Item("RatioFrom"))
                                        dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                    Catch ex As Exception
                                        If dRow.Item("MarketPrice") = 0.0 Then
                                            dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("PRYDays") / dRow.Item("PRYDaysTotal"))) * (dRow.Item("RatioTo") / dRow.Item("RatioFrom"))
                                            dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                        Else
                                            dRow.Item("shareAmount") = 0
                                        End If
                                    End Try
                                End If

                                ' The rights-issue factor is applied only when
                                ' RIImpactOnConvertibleSecurities is 0 and the row names rights
                                ' issues. A shareAmount of 0 is skipped because scaling it would
                                ' change nothing.
                                If lRptParam.RIImpactOnConvertibleSecurities = 0 Then
                                    If Not dRow.Item("RIId") = "No" Then
                                        If Not dRow.Item("shareAmount") = 0 Then
                                            Dim rightIssue As String()
                                            ' RIId holds space-separated IDs. Each ID is compared
                                            ' with every row of drRightIssue, and each match
                                            ' multiplies shareAmount by CumRightPrice /
                                            ' ExRightPrice and rounds again, so several issues
                                            ' compound and an unmatched ID changes nothing.
                                            ' Example: 499 with prices 12 and 10 becomes 598.8,
                                            ' which rounds to 599.
                                            rightIssue = Split(Trim(dRow.Item("RIId")), " ")
                                            For a As Integer = 0 To rightIssue.Length - 1
                                                For b As Integer = 0 To lRptParam.drRightIssue.Length - 1
                                                    If rightIssue(a) = lRptParam.drRightIssue(b).Item("ID") Then
                                                        dRow.Item("shareAmount") = (dRow.Item("shareAmount") * lRptParam.drRightIssue(b).Item("CumRightPrice")) / lRptParam.drRightIssue(b).Item("ExRightPrice")
                                                        dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                                    End If
                                                Next
                                            Next
                                        End If
                                    End If
                                End If

                                ' If the division throws, eps is set to 0 and the loop moves on to
                                ' the next row.
                                Try
                                    dRow.Item("eps") = dRow.Item("EarningsAmount") / dRow.Item("shareAmount")
                                Catch ex As Exception
                                    dRow.Item("eps") = 0
                                End Try
                            ' All other types use the plain day-weighted ratio without an
                            ' exercise-price term. The share calculation here has no Try, so an
                            ' exception stops the loop and leaves the later rows unchanged.
                            Case Else
                                If dRow.Item("TransDate") >= lRptParam.CurrentYearStartDate And dRow.Item("TransDate") <= lRptParam.CurrentYearEndDate Then
                                    dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("CRYDays") / dRow.Item("CRYDaysTotal"))) * (dRow.Item("RatioTo") / dRow.Item("RatioFrom"))
                                    dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                ElseIf dRow.Item("TransDate") >= lRptParam.CorrespondYearStartDate And dRow.Item("TransDate") <= lRptParam.CorrespondYearEndDate Then
                                    dRow.Item("shareAmount") = (dRow.Item("Balance") * (dRow.Item("PRYDays") / dRow.Item("PRYDaysTotal"))) * (dRow.Item("RatioTo") / dRow.Item("RatioFrom"))
                                    dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                End If
                                ' The same rights-issue factor is applied here without the zero
                                ' check; a zero amount still stays zero.
                                If lRptParam.RIImpactOnConvertibleSecurities = 0 Then
                                    If Not dRow.Item("RIId") = "No" Then
                                        Dim rightIssue As String()
                                        rightIssue = Split(Trim(dRow.Item("RIId")), " ")
                                        For a As Integer = 0 To rightIssue.Length - 1
                                            For b As Integer = 0 To lRptParam.drRightIssue.Length - 1
                                                If rightIssue(a) = lRptParam.drRightIssue(b).Item("ID") Then
                                                    dRow.Item("shareAmount") = (dRow.Item("shareAmount") * lRptParam.drRightIssue(b).Item("CumRightPrice")) / lRptParam.drRightIssue(b).Item("ExRightPrice")
                                                    dRow.Item("shareAmount") = Math.Round(dRow.Item("shareAmount"), 0)
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                                Try
                                    dRow.Item("eps") = dRow.Item("EarningsAmount") / dRow.Item("shareAmount")
                                Catch ex As Exception
                                    dRow.Item("eps") = 0
                                End Try
                        End Select
                    Next
                End With
            End If
        End If


    End Sub
    ''' <summary>
    ''' Constructing the EPS without splitting the right issue
    ''' </summary>
    ''' <param name="objDataTable">Combined Right Issue, Bonus Issue, Securities and Cashflow having table</param>
    Private Sub calculateEPSnoSplit(ByVal objDataTable As DataTable)
        ' Uses the same per-year formulas as calculateEPS but applies no rights-issue factor. eps
        ' is computed only for rows inside one of the two year ranges; all other rows keep their
        ' earlier shareAmount and eps.
        With objDataTable
            For i As Integer = 0 To .Rows.Count - 1
                Select Case .Rows(i).Item("transType")
                    Case 13, 14, 15, 16, 20, 21
                        If .Rows(i).Item("TransDate") >= lRptParam.CurrentYearStartDate And .Rows(i).Item("TransDate") <= lRptParam.CurrentYearEndDate Then
                            Try
                                ' Example: Balance 600, CRYDays 73 of 365, RatioTo 1,
                                ' ExercisePrice 8, MarketPrice 10, RatioFrom 1 gives 600 × 0.2 ×
                                ' (1 - 0.8) / 1 = 24.
                                objDataTable.Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("CRYDays") / .Rows(i).Item("CRYDaysTotal"))) * ((.Rows(i).Item("RatioTo") - ((.Rows(i).Item("RatioTo") * .Rows(i).Item("ExercisePrice")) / .Rows(i).Item("MarketPrice"))) / .Rows(i).Item("RatioFrom"))
                                objDataTable.Rows(i).Item("shareAmount") = Math.Round(objDataTable.Rows(i).Item("shareAmount"), 0)
                            Catch ex As Exception
                                ' Same fallback as in calculateEPS: a zero MarketPrice uses the
                                ' plain ratio, and any other failure gives 0 shares.
                                If .Rows(i).Item("MarketPrice") = 0.0 Then
                                    .Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("CRYDays") / .Rows(i).Item("CRYDaysTotal"))) * (.Rows(i).Item("RatioTo") / .Rows(i).Item("RatioFrom"))
                                    .Rows(i).Item("shareAmount") = Math.Round(.Rows(i).Item("shareAmount"), 0)
                                Else
                                    .Rows(i).Item("shareAmount") = 0
                                End If
                            End Try
                            Try
                                .Rows(i).Item("eps") = .Rows(i).Item("EarningsAmount") / .Rows(i).Item("shareAmount")
                            Catch ex As Exception
                                .Rows(i).Item("eps") = 0
                            End Try
                        ElseIf .Rows(i).Item("TransDate") >= lRptParam.CorrespondYearStartDate And .Rows(i).Item("TransDate") <= lRptParam.CorrespondYearEndDate Then
                            Try
                                .Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("PRYDays") / .Rows(i).Item("PRYDaysTotal"))) * ((.Rows(i).Item("RatioTo") - ((.Rows(i).Item("RatioTo") * .Rows(i).Item("ExercisePrice")) / .Rows(i).Item("MarketPrice"))) / .Rows(i).Item("RatioFrom"))
                                .Rows(i).Item("shareAmount") = Math.Round(.Rows(i).Item("shareAmount"), 0)
                            Catch ex As Exception
                                If .Rows(i).Item("MarketPrice") = 0.0 Then
                                    .Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("PRYDays") / .Rows(i).Item("PRYDaysTotal"))) * (.Rows(i).Item("RatioTo") / .Rows(i).Item("RatioFrom"))
                                    .Rows(i).Item("shareAmount") = Math.Round(.Rows(i).Item("shareAmount"), 0)
                                Else
                                    .Rows(i).Item("shareAmount") = 0
                                End If
                            End Try
                            Try
                                .Rows(i).Item("eps") = .Rows(i).Item("EarningsAmount") / .Rows(i).Item("shareAmount")
                            Catch ex As Exception
                                .Rows(i).Item("eps") = 0
                            End Try
                        End If
                    ' Neither division in this branch is wrapped in Try, so a failure here
                    ' propagates out to the caller of calculateEPS.
                    Case Else
                        If .Rows(i).Item("TransDate") >= lRptParam.CurrentYearStartDate And .Rows(i).Item("TransDate") <= lRptParam.CurrentYearEndDate Then
                            ' Example: Balance 1000 over all 365 of 365 days with RatioTo 3 and
                            ' RatioFrom 2 gives 1500 shares.
                            .Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("CRYDays") / .Rows(i).Item("CRYDaysTotal"))) * (.Rows(i).Item("RatioTo") / .Rows(i).Item("RatioFrom"))
                            .Rows(i).Item("shareAmount") = Math.Round(.Rows(i).Item("shareAmount"), 0)
                            .Rows(i).Item("eps") = .Rows(i).Item("EarningsAmount") / .Rows(i).Item("shareAmount")
                        ElseIf .Rows(i).Item("TransDate") >= lRptParam.CorrespondYearStartDate And .Rows(i).Item("TransDate") <= lRptParam.CorrespondYearEndDate Then
                            .Rows(i).Item("shareAmount") = (.Rows(i).Item("Balance") * (.Rows(i).Item("PRYDays") / .Rows(i).Item("PRYDaysTotal"))) * (.Rows(i).Item("RatioTo") / .Rows(i).Item("RatioFrom"))
                            .Rows(i).Item("shareAmount") = Math.Round(.Rows(i).Item("shareAmount"), 0)
                            .Rows(i).Item("eps") = .Rows(i).Item("EarningsAmount") / .Rows(i).Item("shareAmount")
                        End If
                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' Rank the EPS ranking based on the EPS
    ''' </summary>
    ''' <param name="objDataTable">Combined Right Issue, Bonus Issue, Securities and Cashflow having table</param>
    Public Sub rankEPS(ByVal objDataTable As DataTable)
        Dim drarr() As DataRow
        Dim order As String = ""
        Dim filter As String = ""
        Dim intCount, i As Integer 'Temporary counter

        ' Only passes 1 and 2 do anything. Pass 1 ranks current-year rows into CREPSRanking, and
        ' pass 2 ranks corresponding-year rows into PREPSRanking, with the numbering restarting at
        ' 1 in each pass.
        For a As Integer = 1 To lRptParam.YearsInReport
            If a = 1 Then
                ' The # delimiters mark date literals in DataTable filter syntax, so
                ' clsLibrary.formatDate must give a form the filter parser reads. Both ends of the
                ' range are inclusive.
                filter = "transDate >= #" & clsLibrary.formatDate(lRptParam.CurrentYearStartDate) _
                            & "# AND " & "transDate <= #" & clsLibrary.formatDate(lRptParam.CurrentYearEndDate) & "#"
                order = "EPS"
                ' Rows outside the range are not selected and keep whatever ranking they already
                ' had.
                Dim dr() As DataRow = objDataTable.Select(filter, order)
                Dim dt As DataTable
                If dr.Length > 0 Then
                    ' The selected rows are copied into a table with typed Integer and Decimal
                    ' columns for the filters below, and RowNo keeps the link back to
                    ' objDataTable.
                    dt = JoinDataRow(dr)
                    ' Three groups share one counter, so the ranks run on from group to group.
                    ' First come convertible types priced at or below market, then every other
                    ' type, then convertible types priced above market, each group in ascending
                    ' EPS order. AND binds tighter than OR, so each type is paired with its own
                    ' price test.
                    drarr = dt.Select("TransType = 13 AND ExercisePrice <= MarketPrice OR TransType = 14 AND ExercisePrice <= MarketPrice OR TransType = 15 AND ExercisePrice <= MarketPrice OR TransType = 16 AND ExercisePrice <= MarketPrice OR TransType = 20 AND ExercisePrice <= MarketPrice OR TransType = 21 AND ExercisePrice <= MarketPrice", "EPS")
                    intCount = 1
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            ' RowNo is used as the 1-based position of the row in objDataTable. A
                            ' RowNo that does not match that position writes the rank onto a
                            ' different row, or fails when it is out of range.
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("CREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                    ' Example: rows priced at or below market with EPS 0.5 and 1.2 get ranks 1 and
                    ' 2, an other-type row with EPS 0.8 gets rank 3, and a row priced above market
                    ' with EPS 0.3 gets rank 4.
                    drarr = dt.Select("TransType Not IN(13, 14, 15, 16, 20, 21)", "EPS")
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("CREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                    drarr = dt.Select("TransType = 13 AND ExercisePrice > MarketPrice OR TransType = 14 AND ExercisePrice > MarketPrice OR TransType = 15 AND ExercisePrice > MarketPrice OR TransType = 16 AND ExercisePrice > MarketPrice OR TransType = 20 AND ExercisePrice > MarketPrice OR TransType = 21 AND ExercisePrice > MarketPrice", "EPS")
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("CREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                End If

            ElseIf a = 2 Then
                ' The corresponding year repeats the same three groups, writing into PREPSRanking.
                filter = "transDate >= #" & clsLibrary.formatDate(lRptParam.CorrespondYearStartDate) _
                                            & "# AND " & "transDate <= #" & clsLibrary.formatDate(lRptParam.CorrespondYearEndDate) & "#"
                order = "EPS"
                Dim dr() As DataRow = objDataTable.Select(filter, order)
                Dim dt As DataTable
                If dr.Length > 0 Then
                    dt = JoinDataRow(dr)
                    drarr = dt.Select("TransType = 13 AND ExercisePrice <= MarketPrice OR TransType = 14 AND ExercisePrice <= MarketPrice OR TransType = 15 AND ExercisePrice <= MarketPrice OR TransType = 16 AND ExercisePrice <= MarketPrice OR TransType = 20 AND ExercisePrice <= MarketPrice OR TransType = 21 AND ExercisePrice <= MarketPrice", "EPS")
                    intCount = 1
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("PREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                    drarr = dt.Select("TransType Not IN(13, 14, 15, 16, 20, 21)", "EPS")
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("PREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                    drarr = dt.Select("TransType = 13 AND ExercisePrice > MarketPrice OR TransType = 14 AND ExercisePrice > MarketPrice OR TransType = 15 AND ExercisePrice > MarketPrice OR TransType = 16 AND ExercisePrice > MarketPrice OR TransType = 20 AND ExercisePrice > MarketPrice OR TransType = 21 AND ExercisePrice > MarketPrice", "EPS")
                    If drarr.Length > 0 Then
                        For i = 0 To drarr.Length - 1
                            objDataTable.Rows(drarr(i).Item("RowNo") - 1)("PREPSRanking") = intCount
                            intCount = intCount + 1
                        Next
                    End If
                End If
            End If
        Next
    End Sub


    '''<summary>
    ''' Joining the datarow
    '''</summary>
    '''<param name="dr">specify the datarow</param>
    Private Function JoinDataRow(ByVal dr() As DataRow) As DataTable
        ' Only these nine columns are carried over. Each value is converted to the column's type
        ' when it is assigned, so a source value that cannot convert throws.
        Dim dt As New DataTable
        With dt
            .Columns.Add("TransId", GetType(Integer))
            .Columns.Add("TransType", GetType(Integer))
            .Columns.Add("ShareId", GetType(Integer))
            .Columns.Add("MarketPrice", GetType(Decimal))
            .Columns.Add("ExercisePrice", GetType(Decimal))
            .Columns.Add("ShareAmount", GetType(Decimal))
            .Columns.Add("EarningsAmount", GetType(Decimal))
            .Columns.Add("EPS", GetType(Decimal))
            .Columns.Add("RowNo", GetType(Integer))
        End With

        With dt
            For intCount As Integer = 0 To dr.Length - 1
                ' Rows.Add() appends an empty row. Because the table starts empty, index intCount
                ' refers to that new row.
                .Rows.Add()
                .Rows(intCount).Item("TransId") = dr(intCount).Item("TransId")
                .Rows(intCount).Item("TransType") = dr(intCount).Item("TransType")
                .Rows(intCount).Item("ShareId") = dr(intCount).Item("ShareId")
                .Rows(intCount).Item("MarketPrice") = dr(intCount).Item("MarketPrice")
                .Rows(intCount).Item("ExercisePrice") = dr(intCount).Item("ExercisePrice")
                .Rows(intCount).Item("ShareAmount") = dr(intCount).Item("ShareAmount")
                .Rows(intCount).Item("EarningsAmount") = dr(intCount).Item("EarningsAmount")
                .Rows(intCount).Item("EPS") = dr(intCount).Item("EPS")
                .Rows(intCount).Item("RowNo") = dr(intCount).Item("RowNo")
            Next
        End With

        ' Empty input returns the columns with no rows; rankEPS calls this only when at least one
        ' row was selected.
        Return dt
    End Function

    ''' <summary>
    ''' Anti dilution concept
    ''' </summary>
    ''' <param name="objDataTable">Combined Right Issue, Bonus Issue, Securities and Cashflow having table</param>
    Public Sub antiDilutionTest(ByVal objDataTable As DataTable)
        ' The two stacks hold the earnings and share amounts accumulated in the current year's
        ' pass, starting with the year's own totals.
        Dim enumStack As IEnumerator
        Dim stackEarnings As New Stack
        Dim stackShares As New Stack
        Dim filter As String
        Dim stackEPS As Decimal
        Dim sumEarnings As Decimal
        Dim sumShares As Decimal
        Dim eps As Decimal

        ' Follows the same two-pass pattern as rankEPS: pass 1 writes CRADResult in CREPSRanking
        ' order, pass 2 writes PRADResult in PREPSRanking order, and any later pass does nothing.
        For a As Integer = 1 To lRptParam.YearsInReport
            If a = 1 Then
                stackEPS = 0
                ' The starting benchmark is basic EPS, CurrentYearConOperPnL over
                ' CurrentYearSharesTotal, and these two totals become the first entries on the
                ' stacks.
                stackEPS = lRptParam.CurrentYearConOperPnL / lRptParam.CurrentYearSharesTotal
                stackEarnings.Push(lRptParam.CurrentYearConOperPnL)
                stackShares.Push(lRptParam.CurrentYearSharesTotal)
                filter = "CREPSRanking >= 0"
                ' Ranked rows are visited from rank 1 upward, so the order set by rankEPS decides
                ' which rows join the totals first.
                Dim rowNotDiluted() As DataRow = objDataTable.Select(filter, "CREPSRanking asc")
                If rowNotDiluted.Length > 0 Then
                    For i As Integer = 0 To rowNotDiluted.Length - 1
                        ' A convertible-type row with a negative ShareAmount fails at once and is
                        ' not pushed, so it adds nothing to the totals for later rows.
                        If (rowNotDiluted(i).Item("TransType") = 13 Or rowNotDiluted(i).Item("TransType") = 14 Or rowNotDiluted(i).Item("TransType") = 15 Or rowNotDiluted(i).Item("TransType") = 16 Or rowNotDiluted(i).Item("TransType") = 20 Or rowNotDiluted(i).Item("TransType") = 21) And rowNotDiluted(i).Item("ShareAmount") < 0 Then
                            rowNotDiluted(i).Item("CRADResult") = "Fail"
                        Else
                            sumEarnings = 0
                            sumShares = 0
                            eps = 0
                            ' Summing each stack gives the year totals plus every earlier row in
                            ' this pass except those failed by the negative-share check.
                            enumStack = stackEarnings.GetEnumerator()
                            While enumStack.MoveNext()
                                sumEarnings = sumEarnings + enumStack.Current
                            End While
                            enumStack.Reset()
                            enumStack = stackShares.GetEnumerator()
                            While enumStack.MoveNext()
                                sumShares = sumShares + enumStack.Current
                            End While
                            enumStack.Reset()

                            sumEarnings = sumEarnings + rowNotDiluted(i).Item("EarningsAmount")
                            sumShares = sumShares + rowNotDiluted(i).Item("ShareAmount")
                            ' sumShares is Decimal, so a combined share total of zero throws here
                            ' and the exception leaves the method.
                            eps = sumEarnings / sumShares

                            ' The row is pushed whether it passes or fails, so a failing row still
                            ' counts in the totals for every row after it.
                            stackEarnings.Push(rowNotDiluted(i).Item("EarningsAmount"))
                            stackShares.Push(rowNotDiluted(i).Item("ShareAmount"))

                            ' A row passes when the cumulative EPS drops below the lowest EPS
                            ' reached so far, which then becomes the new benchmark. Example: 1000
                            ' over 500 gives 2. Then 0 and 100 gives 1000/600 ≈ 1.667, Pass. Then
                            ' 300 and 50 gives 1300/650 = 2, Fail but kept. Then 0 and 100 gives
                            ' 1300/750 ≈ 1.733, Fail against 1.667.
                            If eps < stackEPS Then
                                stackEPS = eps
                                rowNotDiluted(i).Item("CRADResult") = "Pass"
                            Else
                                rowNotDiluted(i).Item("CRADResult") = "Fail"
                            End If
                        End If
                    Next
                End If
            ElseIf a = 2 Then
                stackEPS = 0
                ' Clearing the stacks keeps current-year amounts out of the corresponding-year
                ' totals.
                stackEarnings.Clear()
                stackShares.Clear()
                ' The corresponding year starts from its own basic EPS, CorrespondYearConOperPnL
                ' over CorrespondYearSharesTotal.
                stackEPS = lRptParam.CorrespondYearConOperPnL / lRptParam.CorrespondYearSharesTotal
                stackEarnings.Push(lRptParam.CorrespondYearConOperPnL)
                stackShares.Push(lRptParam.CorrespondYearSharesTotal)
                filter = "PREPSRanking >= 0"
                Dim rowNotDiluted() As DataRow = objDataTable.Select(filter, "PREPSRanking asc")
                If rowNotDiluted.Length > 0 Then
                    For i As Integer = 0 To rowNotDiluted.Length - 1
                        ' The same negative-share rule, push and comparison apply here, writing
                        ' into PRADResult.
                        If (rowNotDiluted(i).Item("TransType") = 13 Or rowNotDiluted(i).Item("TransType") = 14 Or rowNotDiluted(i).Item("TransType") = 15 Or rowNotDiluted(i).Item("TransType") = 16 Or rowNotDiluted(i).Item("TransType") = 20 Or rowNotDiluted(i).Item("TransType") = 21) And rowNotDiluted(i).Item("ShareAmount") < 0 Then
                            rowNotDiluted(i).Item("PRADResult") = "Fail"
                        Else
                            sumEarnings = 0
                            sumShares = 0
                            eps = 0
                            enumStack = stackEarnings.GetEnumerator()
                            While enumStack.MoveNext()
                                sumEarnings = sumEarnings + enumStack.Current
                            End While
                            enumStack.Reset()
                            enumStack = stackShares.GetEnumerator()
                            While enumStack.MoveNext()
                                sumShares = sumShares + enumStack.Current
                            End While
                            enumStack.Reset()

                            sumEarnings = sumEarnings + rowNotDiluted(i).Item("EarningsAmount")
                            sumShares = sumShares + rowNotDiluted(i).Item("ShareAmount")
                            eps = sumEarnings / sumShares

                            stackEarnings.Push(rowNotDiluted(i).Item("EarningsAmount"))
                            stackShares.Push(rowNotDiluted(i).Item("ShareAmount"))

                            If eps < stackEPS Then
                                stackEPS = eps
                                rowNotDiluted(i).Item("PRADResult") = "Pass"
                            Else
                                rowNotDiluted(i).Item("PRADResult") = "Fail"
                            End If
                        End If
                    Next
                End If

            End If
        Next

    End Sub

End Class
