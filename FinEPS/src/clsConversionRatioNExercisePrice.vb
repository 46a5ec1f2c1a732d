''' <summary>
''' Fills in the conversion ratio (RatioFrom, RatioTo) and, for the option-style transaction types,
''' the ExercisePrice of every row of a transaction table, changing the rows in place. For each row,
''' CalculateConversionRatio calls prepareData. prepareData picks a category string and a start date
''' from the row's TransType and TransDate, gets revision rows from
''' clsReportLibrary.AntiDilutionGetReviseData and passes them to
''' BuildConversionRatioNExercisePriceTable. That method queries the share's ratio periods, carrying
''' the last revised values as finalRatioFrom, finalRatioTo and FinalExcersicePrice.
''' compareConversionRatio then picks one period and writes its values back to the row. An optional
''' second date range decides, row by row, which start date the lookup and the period choice use;
''' nothing is shared between calls except the parameters and the table itself.
''' </summary>
Public Class clsConversionRatioNExercisePrice
    ''' <summary>
    ''' Rows are visited in order, and each row is handled on its own. The table needs TransDate,
    ''' TransType, ShareId, TransId, RatioFrom and RatioTo columns, plus ExercisePrice for types 13,
    ''' 14, 15, 16, 20 and 21. Date strings are parsed with CDate under the current culture, so
    ''' callers must pass them in a format that culture reads.
    ''' </summary>
    Public Sub CalculateConversionRatio(ByVal objDataTable As DataTable, ByVal strCuStartDate As String, ByVal strCuEndDate As String, _
                                        ByVal strCuReportDate As String, Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "")
        Dim datTable As DataTable
        With objDataTable
            If .Rows.Count > 0 Then
                For intRow As Integer = 0 To .Rows.Count - 1
                    ' An empty strCoStartDate means one range only, and every row is judged
                    ' against the first range. prepareData tests strCoEndDate instead, so the
                    ' second range's start and end should be supplied together for both checks to
                    ' agree.
                    If strCoStartDate = "" Then
                        datTable = prepareData(objDataTable, intRow, strCuStartDate, strCuEndDate, strCuReportDate)
                        compareConversionRatio(objDataTable, intRow, datTable, strCuStartDate, strCuEndDate)
                    Else
                        datTable = prepareData(objDataTable, intRow, strCuStartDate, strCuEndDate, strCuReportDate, strCoStartDate, strCoEndDate, strCoReportDate)
                        ' Both bounds are inclusive. With a first range of 2020-01-01 to
                        ' 2020-12-31, a TransDate of 2020-12-31 uses the first range's dates,
                        ' while 2019-06-30 falls through to the second range's start and end.
                        If CDate(.Rows(intRow).Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Rows(intRow).Item("TransDate")) >= CDate(strCuStartDate) Then
                            compareConversionRatio(objDataTable, intRow, datTable, strCuStartDate, strCuEndDate)
                        Else
                            compareConversionRatio(objDataTable, intRow, datTable, strCoStartDate, strCoEndDate)
                        End If
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Maps each handled TransType to one category string for AntiDilutionGetReviseData. The start
    ''' date is strCuStartDate unless a second range is given and TransDate lies outside the first
    ''' range; then strCoStartDate is used. The end date is always strCuReportDate, so a row in the
    ''' second range is looked up from its own range's start through the first range's report date.
    ''' Types 9, 11, 15 and 16 pass 0 where the others pass TransId.
    ''' </summary>
    Private Function prepareData(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal strCuStartDate As String, ByVal strCuEndDate As String, _
                                 ByVal strCuReportDate As String, Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "") _
                                 As DataTable
        ' Starts as an empty table, so a TransType matching none of the branches reaches the
        ' builder with zero revision rows.
        Dim datTable As New DataTable

        With objDataTable.Rows(intRowIndex)
            If .Item("TransType") = 6 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareRedemp", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareRedemp", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareRedemp", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 9 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShare", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShare", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShare", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                End If
            ElseIf .Item("TransType") = 10 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareConv", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareConv", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("prefShareConv", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 11 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStock", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStock", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStock", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                End If
            ElseIf .Item("TransType") = 12 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockConv", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockConv", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockConv", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 13 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("optionConvert", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("optionConvert", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("optionConvert", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 14 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantConvert", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantConvert", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantConvert", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 15 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("option", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("option", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("option", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                End If
            ElseIf .Item("TransType") = 16 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrant", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrant", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("warrant", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), 0)
                End If
            ElseIf .Item("TransType") = 18 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockRedemp", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockRedemp", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("loanStockRedemp", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 20 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("optionLapse", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("optionLapse", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("optionLapse", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            ElseIf .Item("TransType") = 21 Then
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantLapse", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    Else
                        datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantLapse", strCoStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                    End If
                Else
                    datTable = clsReportLibrary.AntiDilutionGetReviseData("warrantLapse", strCuStartDate, strCuReportDate, CInt(.Item("ShareId")), CInt(.Item("TransId")))
                End If
            End If
        End With

        ' The value returned is the ratio-period table built from the revisions, not the revision
        ' table itself.
        prepareData = BuildConversionRatioNExercisePriceTable(objDataTable, intRowIndex, datTable)
    End Function

    ''' <summary>
    ''' Sorts the types into three families, each with its own tables: 6, 9 and 10 use PrefShare;
    ''' 11, 12 and 18 use LoanStock; 13, 14, 15, 16, 20 and 21 use Options. For each revision row n
    ''' (counting from 1), it adds a Revised{n}From column and a Revised{n}To subquery keyed by that
    ''' revision row's ID as OrdinaryShareID. The final columns are aliases of the last group. For
    ''' example, two revision rows with IDs 7 and 9 give Revised1To (OrdinaryShareID = 7) and
    ''' Revised2To (= 9), and finalRatioTo = Revised2To. The query returns one row per ratio period
    ''' of the share in ShareId.
    ''' </summary>
    Private Function BuildConversionRatioNExercisePriceTable(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objReviseDataTable As DataTable) As DataTable
        Dim strSQLQuery As String = ""
        Dim intRow, intLine, intRowCount As Integer

        ' The revision count sets both how many Revised column groups are added and which group
        ' the final aliases point to.
        intLine = objReviseDataTable.Rows.Count
        With objDataTable.Rows(intRowIndex)
            If .Item("TransType") = 6 Or .Item("TransType") = 9 Or .Item("TransType") = 10 Then
                strSQLQuery = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvRateFrom AS RatioFrom, b.ConvRateTo AS RatioTo, "
                ' With no revisions, the final columns are simply the unrevised ratio values, so
                ' callers can always read the same column names.
                If intLine > 0 Then
                    For intRow = 0 To intLine - 1
                        ' Only the To side is looked up as revised; every Revised{n}From repeats
                        ' the base from value. A subquery that finds no matching revised row
                        ' yields Null for that column. Format turns the looked-up number into
                        ' text, which compareConversionRatio later reads back with CDec.
                        strSQLQuery += "b.ConvRateFrom AS Revised" & intRow + 1 & "From, " & _
                            "Format((SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareID = a.ID AND PrefShareRatioID = b.ID AND " & _
                            "OrdinaryShareID = " & objReviseDataTable.Rows(intRow).Item("ID") & "),'####################.################') AS Revised" & intRow + 1 & "To, "
                    Next
                    ' Refers to aliases defined earlier in the same SELECT list, so only the last
                    ' revision's values reach compareConversionRatio.
                    strSQLQuery += "Revised" & intLine & "From AS finalRatioFrom, Revised" & intLine & "To AS finalRatioTo "
                Else
                    strSQLQuery += "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo "
                End If
                strSQLQuery += "FROM PrefShare AS a INNER JOIN PrefShareRatio AS b ON a.ID = b.PrefShareID " & _
                "WHERE a.ID = " & .Item("ShareId")
            ElseIf .Item("TransType") = 11 Or .Item("TransType") = 12 Or .Item("TransType") = 18 Then
                ' The loan stock tables name their columns ConvFrom and ConvTo, but they are
                ' aliased to RatioFrom and RatioTo just as in the preference share branch.
                strSQLQuery = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvFrom AS RatioFrom, b.ConvTo AS RatioTo, "
                If intLine > 0 Then
                    For intRow = 0 To intLine - 1
                        strSQLQuery += "RatioFrom AS Revised" & intRow + 1 & "From, " & _
                            "Format((SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockID = a.ID AND LoanStockRatioID = b.ID AND " & _
                            "OrdinaryShareID = " & objReviseDataTable.Rows(intRow).Item("ID") & "),'####################.################') AS Revised" & intRow + 1 & "To, "
                    Next
                    strSQLQuery += "Revised" & intLine & "From AS finalRatioFrom, Revised" & intLine & "To AS finalRatioTo "
                Else
                    strSQLQuery += "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo "
                End If
                strSQLQuery += "FROM LoanStock AS a INNER JOIN LoanStockRatio AS b ON a.ID = b.LoanStockID " & _
                "WHERE a.ID = " & .Item("ShareId")
            ElseIf .Item("TransType") = 13 Or .Item("TransType") = 14 Or .Item("TransType") = 15 Or .Item("TransType") = 16 Or .Item("TransType") = 20 Or .Item("TransType") = 21 Then
                ' The option family also selects an exercise price row for each ratio period. The
                ' join pairs a price with a period only when DateFrom and DateTo exactly equal the
                ' period's ConvStartDate and ConvEndDate.
                strSQLQuery = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvFrom AS RatioFrom, b.ConvTo AS RatioTo, c.ID AS ExPriceID, c.Price AS ExercisePrice, "
                If intLine > 0 Then
                    For intRow = 0 To intLine - 1
                        ' Each revision adds a second subquery, for the revised price from
                        ' OptionPriceRevised, keyed by the same OrdinaryShareID as the ratio
                        ' subquery.
                        strSQLQuery += "RatioFrom AS Revised" & intRow + 1 & "From, " & _
                            "Format((SELECT RevisedTo FROM OptionRatioRevised WHERE OptionID = a.ID AND OptionRatioID = b.ID AND " & _
                            "OrdinaryShareID = " & objReviseDataTable.Rows(intRow).Item("ID") & "),'####################.################') AS Revised" & intRow + 1 & "To, " & _
                            "Format((SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionID = a.ID AND OptionExercisePriceID = c.ID " & _
                            "AND OrdinaryShareID = " & objReviseDataTable.Rows(intRow).Item("ID") & "),'####################.################') AS Revised" & intRow + 1 & "Price, "
                    Next
                    ' FinalExcersicePrice keeps this spelling; compareConversionRatio reads the
                    ' column by this exact name.
                    strSQLQuery += "Revised" & intLine & "From AS finalRatioFrom, Revised" & intLine & "To AS finalRatioTo, Revised" & intLine & "Price AS FinalExcersicePrice "
                Else
                    strSQLQuery += "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo, ExercisePrice AS FinalExcersicePrice "
                End If
                strSQLQuery += "FROM (Options AS a INNER JOIN OptionRatio AS b ON a.ID=b.OptionID) INNER JOIN " & _
                "OptionExercisePrice AS c ON (b.ConvEndDate=c.DateTo) AND (b.ConvStartDate=c.DateFrom) AND " & _
                "(b.OptionID=c.OptionID) WHERE a.ID = " & .Item("ShareId")
            End If
        End With

        ' The composed query is handed to clsLibrary.dtblMain, and the table it returns is the
        ' result.
        BuildConversionRatioNExercisePriceTable = clsLibrary.dtblMain(strSQLQuery)
    End Function

    ''' <summary>
    ''' Uses two ways to choose a period. For types 6, 10, 12, 13, 14, 18, 20 and 21, it takes the
    ''' period whose ConvStartDate to ConvEndDate range contains TransDate (inclusive); if several
    ''' match, the last one wins, and if none match, zeros are written. For the other types, it
    ''' looks at every period ending on or after strStartDate and keeps the one with the highest
    ''' To/From value.
    ''' </summary>
    Private Sub compareConversionRatio(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objRatioDatatable As DataTable, _
                                       ByVal strStartDate As String, ByVal strEndDate As String)
        ' Stored as Integer, so CInt rounds a fractional finalRatioFrom to the nearest whole
        ' number, with halves going to the even number.
        Dim intFromRatio As Integer = 0
        Dim decToRatio As Decimal = 0
        Dim decNewRatio As Decimal = 0
        Dim decExercisePrice As Decimal = 0

        With objDataTable
            ' With no ratio periods returned, the row is left exactly as it was.
            If objRatioDatatable.Rows.Count > 0 Then
                If .Rows(intRowIndex).Item("TransType") = 6 Or .Rows(intRowIndex).Item("TransType") = 10 Or .Rows(intRowIndex).Item("TransType") = 12 Or _
                    .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or .Rows(intRowIndex).Item("TransType") = 18 Or _
                    .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                    For intLoop As Integer = 0 To objRatioDatatable.Rows.Count - 1
                        If CDate(.Rows(intRowIndex).Item("TransDate")) >= CDate(objRatioDatatable.Rows(intLoop).Item("ConvStartDate")) And CDate(.Rows(intRowIndex).Item("TransDate")) <= CDate(objRatioDatatable.Rows(intLoop).Item("ConvEndDate")) Then
                            intFromRatio = CInt(objRatioDatatable.Rows(intLoop).Item("finalRatioFrom"))
                            decToRatio = CDec(objRatioDatatable.Rows(intLoop).Item("finalRatioTo"))
                            ' Of the date-matched types, only 13, 14, 20 and 21 take the period's
                            ' price; 6, 10, 12 and 18 leave decExercisePrice at 0 and never write
                            ' it.
                            If .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                                decExercisePrice = CDec(objRatioDatatable.Rows(intLoop).Item("FinalExcersicePrice"))
                            End If
                        End If
                    Next
                Else
                    For intLoop As Integer = 0 To objRatioDatatable.Rows.Count - 1
                        ' Only periods that have not ended before the range start are considered;
                        ' periods starting after strEndDate still qualify.
                        If CDate(strStartDate) <= CDate(objRatioDatatable.Rows(intLoop).Item("ConvEndDate")) Then
                            ' A zero/zero pair means nothing has been chosen yet. A period whose
                            ' final values are both zero therefore keeps that state, and the next
                            ' qualifying period replaces it without comparison.
                            If intFromRatio = 0 And CDbl(decToRatio) = 0 Then
                                intFromRatio = CInt(objRatioDatatable.Rows(intLoop).Item("finalRatioFrom"))
                                decToRatio = CDec(objRatioDatatable.Rows(intLoop).Item("finalRatioTo"))
                                ' Decimal divided by Integer gives a Decimal; for example,
                                ' finalRatioTo 3 over finalRatioFrom 2 gives 1.5. A finalRatioFrom
                                ' of 0 raises DivideByZeroException here.
                                decNewRatio = decToRatio / intFromRatio
                                If .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Then
                                    decExercisePrice = CDec(objRatioDatatable.Rows(intLoop).Item("FinalExcersicePrice"))
                                End If
                            ElseIf CDec(objRatioDatatable.Rows(intLoop).Item("finalRatioTo")) / CInt(objRatioDatatable.Rows(intLoop).Item("finalRatioFrom")) > decNewRatio Then
                                intFromRatio = CInt(objRatioDatatable.Rows(intLoop).Item("finalRatioFrom"))
                                decToRatio = CDec(objRatioDatatable.Rows(intLoop).Item("finalRatioTo"))
                                decNewRatio = decToRatio / intFromRatio
                                If .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Then
                                    decExercisePrice = CDec(objRatioDatatable.Rows(intLoop).Item("FinalExcersicePrice"))
                                End If
                            End If
                        End If
                    Next
                End If

                ' For the date-matched types, these lines overwrite the row's existing values even
                ' when no period contained TransDate, leaving 0 and 0.
                .Rows(intRowIndex).Item("RatioFrom") = intFromRatio
                .Rows(intRowIndex).Item("RatioTo") = decToRatio
                ' ExercisePrice is written only for the option family. It comes from the
                ' date-matched period for 13, 14, 20 and 21, and from the highest-ratio period for
                ' 15 and 16.
                If .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Or _
                    .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                    .Rows(intRowIndex).Item("ExercisePrice") = decExercisePrice
                End If
            End If
        End With
    End Sub
End Class
