' For each option or warrant row of a DataTable, works out the conversion ratio in force on its
' TransDate and the best ratio over a reporting period, and writes both back into the row.
' CalculateConversionRatio walks the rows. For each row, prepareData calls getReviseData to find
' ordinary share issues tied to ratio revisions, then ConversionRatioTbl queries the option's
' ratio periods joined to exercise prices, taking revised values from the last such issue.
' compareConversionRatio scans those periods and sets ActualConvRatioFrom, ActualConvRatioTo,
' ExercisePrice, BestConvRatioFrom and BestConvRatioTo. Rows must already hold ID, TransDate,
' YrInRpt and these output columns, and date strings must suit both CDate and the query text.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient

Module clsMovementRatioNEP

    ''' <summary>
    ''' Passing a comparative start date switches to two-period mode. A row whose TransDate lies in
    ''' the current period, bounds inclusive, is scored against the current start and end, and any
    ''' other row against the comparative ones. With no comparative start date every row uses the
    ''' current period. An empty table is left untouched.
    ''' </summary>
    Public Sub CalculateConversionRatio(ByVal objDataTable As DataTable, _
                                ByVal strType As String, ByVal strCuStartDate As String, ByVal strCuEndDate As String, ByVal strCuReportDate As String, Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "")

        Dim objDataTableTemp As DataTable
        With objDataTable
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    If strCoStartDate = "" Then
                        ' Comparative dates are forwarded only when a comparative start date is
                        ' given, so prepareData otherwise sees an empty comparative end date and
                        ' uses the current window.
                        objDataTableTemp = prepareData(objDataTable, i, strType, strCuStartDate, strCuEndDate, strCuReportDate)
                    Else
                        objDataTableTemp = prepareData(objDataTable, i, strType, strCuStartDate, strCuEndDate, strCuReportDate, strCoStartDate, strCoEndDate, strCoReportDate)
                    End If
                    If strCoStartDate = "" Then
                        compareConversionRatio(objDataTable, i, objDataTableTemp, strCuStartDate, strCuEndDate)
                    Else
                        If CDate(.Rows(i).Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Rows(i).Item("TransDate")) >= CDate(strCuStartDate) Then
                            compareConversionRatio(objDataTable, i, objDataTableTemp, strCuStartDate, strCuEndDate)
                        Else
                            compareConversionRatio(objDataTable, i, objDataTableTemp, strCoStartDate, strCoEndDate)
                        End If
                    End If
                Next i
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picks the revision query and its date window, then returns the ratio table for the row's ID.
    ''' strType "Option" selects option revisions, and any other value selects warrant revisions.
    ''' With comparative dates, a row whose YrInRpt is 1 searches from the current start and any
    ''' other row from the comparative start. Every window ends at the current report date.
    ''' </summary>
    Private Function prepareData(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal strType As String, ByVal strCuStartDate As String, _
                                ByVal strCuEndDate As String, ByVal strCuReportDate As String, Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "") As DataTable

        Dim objReviseDataTable As New DataTable
        Dim objReviseDataTableTemp As New DataTable
        Dim objRatioDataTable As New DataTable
        With objDataTable.Rows(intRowIndex)
            If strType = "Option" Then
                If strCoEndDate <> "" Then
                    If .Item("YrInRpt") = 1 Then
                        objReviseDataTable = getReviseData("option", strCuStartDate, strCuReportDate, .Item("ID"))
                    Else
                        objReviseDataTable = getReviseData("option", strCoStartDate, strCuReportDate, .Item("ID"))
                    End If
                Else
                    objReviseDataTable = getReviseData("option", strCuStartDate, strCuReportDate, .Item("ID"))
                End If
            Else
                If strCoEndDate <> "" Then
                    If .Item("YrInRpt") = 1 Then
                        objReviseDataTable = getReviseData("warrant", strCuStartDate, strCuReportDate, .Item("ID"))
                    Else
                        objReviseDataTable = getReviseData("warrant", strCoStartDate, strCuReportDate, .Item("ID"))
                    End If
                Else
                    objReviseDataTable = getReviseData("warrant", strCuStartDate, strCuReportDate, .Item("ID"))
                End If
            End If
        End With
        objRatioDataTable = ConversionRatioTbl(objDataTable, objReviseDataTable, objDataTable.Rows(intRowIndex).Item("ID"))
        Return objRatioDataTable
    End Function

    ''' <summary>
    ''' Returns ordinary share issues dated from strStartDate to strEndDate, inclusive, that are
    ''' linked to revision rows for this option ID. Dates sit inside # delimiters, so they must read
    ''' as date literals to the query engine. Options link revisions by option ID, and warrants link
    ''' through the option's SubCategoryID. Any other type leaves the query text empty.
    ''' </summary>
    Private Function getReviseData(ByVal strQuerryType As String, ByVal strStartDate As String, ByVal strEndDate As String, ByVal intID As Integer) As DataTable

        Dim strQuerry As String = ""
        Select Case strQuerryType
            Case "option"
                strQuerry = "SELECT OrdShare.ID, ShareRevisionOption.OptionsFrom, ShareRevisionOption.OptionsTo FROM " & _
                    "(OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID) INNER JOIN Options " & _
                    "ON ShareRevisionOption.OptionID = Options.ID WHERE OrdShare.IssueDate <= #" & strEndDate & "# AND OrdShare.IssueDate >= #" & strStartDate & "# AND Options.ID = " & intID
            Case "warrant"
                strQuerry = "SELECT OrdShare.ID, ShareRevisionWarrant.WarrantFrom, ShareRevisionWarrant.WarrantTo FROM " & _
                    "(OrdShare INNER JOIN ShareRevisionWarrant ON OrdShare.ID = ShareRevisionWarrant.OrdShareID) INNER JOIN Options " & _
                    "ON ShareRevisionWarrant.WarrantSubCatID = Options.SubCategoryID WHERE OrdShare.IssueDate <= #" & strEndDate & "# AND OrdShare.IssueDate >= #" & strStartDate & "# AND Options.ID = " & intID
        End Select
        Dim objReviseDataTable As DataTable = clsLibrary.dtblMain(strQuerry)
        Return objReviseDataTable

    End Function

    Private Function ConversionRatioTbl(ByVal objDataTable As DataTable, ByVal objReviseDataTable As DataTable, ByVal intID As Integer) As DataTable

        ' Only the count and the last revise row's ID are used. With three revise rows, for
        ' example, the aliases become Revised3From, Revised3To and Revised3Price, and the lookups
        ' use Rows(2).Item("ID"). Which row is last depends on the revise query's order, which it
        ' does not set.
        Dim intReviseRecordCount As Integer = objReviseDataTable.Rows.Count
        Dim strRatioQuerry As String = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvFrom AS RatioFrom, b.ConvTo AS RatioTo, c.ID AS ExPriceID, c.Price AS ExercisePrice, "
        If intReviseRecordCount > 0 Then
            ' The revised From keeps the original RatioFrom. Only the To value and the price are
            ' looked up, matched by ratio period, exercise price period and ordinary share. Format
            ' returns them as text that compareConversionRatio later converts with CDec.
            strRatioQuerry = strRatioQuerry & "RatioFrom AS Revised" & intReviseRecordCount & "From, " & _
                "Format((SELECT RevisedTo FROM OptionRatioRevised WHERE OptionID = a.ID AND OptionRatioID = b.ID AND " & _
                "OrdinaryShareID = " & objReviseDataTable.Rows(intReviseRecordCount - 1).Item("ID") & ")," & "'####################.################') AS Revised" & intReviseRecordCount & "To, " & _
                "Format((SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionID = a.ID AND OptionExercisePriceID = c.ID " & _
                "AND OrdinaryShareID = " & objReviseDataTable.Rows(intReviseRecordCount - 1).Item("ID") & ")," & "'####################.################') AS Revised" & intReviseRecordCount & "Price, "
            strRatioQuerry = strRatioQuerry & "Revised" & intReviseRecordCount & "From AS finalRatioFrom, Revised" & intReviseRecordCount & "To AS finalRatioTo, Revised" & intReviseRecordCount & "Price AS FinalExcersicePrice "
        Else
            ' Without revisions the final columns hold the original ratio and price, so
            ' compareConversionRatio can read the same three final columns in both cases.
            strRatioQuerry = strRatioQuerry & "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo, ExercisePrice AS FinalExcersicePrice "
        End If

        ' A ratio period pairs with an exercise price period only when both share the option and
        ' the same start and end dates. A ratio period with no such price yields no row.
        strRatioQuerry = strRatioQuerry & "FROM (Options AS a INNER JOIN OptionRatio AS b ON a.ID=b.OptionID) INNER JOIN OptionExercisePrice AS c ON " & _
        "(b.ConvEndDate=c.DateTo) AND (b.ConvStartDate=c.DateFrom) AND (b.OptionID=c.OptionID) WHERE a.ID = " & intID

        Dim objRatioDataTable As DataTable = clsLibrary.dtblMain(strRatioQuerry)
        Return objRatioDataTable
    End Function

    ''' <summary>
    ''' Writes two results into the row. The actual ratio and price come from a period containing
    ''' TransDate, bounds inclusive. If several periods contain it the last one wins, and if none
    ''' does the actual columns keep their old values. The best ratio is the highest finalRatioTo
    ''' divided by finalRatioFrom among periods ending on or after strStartDate. For example, 1:2
    ''' gives 2.0 and 4:10 gives 2.5, so 4:10 is kept. Ties keep the earlier period because the test
    ''' is strictly greater.
    ''' </summary>
    Private Sub compareConversionRatio(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objRatioDatatable As DataTable, ByVal strStartDate As String, ByVal strEndDate As String)

        Dim intRatioFrom As Integer = 0
        Dim decRatioTo As Decimal = 0.0
        Dim decCompareNumber As Decimal = 0.0
        Dim decExcersicePrice As Decimal = 0.0
        With objDataTable
            If objRatioDatatable.Rows.Count > 0 Then
                For i As Integer = 0 To objRatioDatatable.Rows.Count - 1
                    'Check the transaction date between ratio start and end date, then update the row values
                    If CDate(objDataTable.Rows(intRowIndex).Item("TransDate")) >= CDate(objRatioDatatable.Rows(i).Item("ConvStartDate")) And CDate(objDataTable.Rows(intRowIndex).Item("TransDate")) <= CDate(objRatioDatatable.Rows(i).Item("ConvEndDate")) Then
                        objDataTable.Rows(intRowIndex).Item("ActualConvRatioFrom") = CInt(objRatioDatatable.Rows(i).Item("finalRatioFrom"))
                        objDataTable.Rows(intRowIndex).Item("ActualConvRatioTo") = CDec(objRatioDatatable.Rows(i).Item("finalRatioTo"))
                        objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(objRatioDatatable.Rows(i).Item("FinalExcersicePrice"))
                    End If


                    If CDate(strStartDate) <= CDate(objRatioDatatable.Rows(i).Item("ConvEndDate")) Then
                        ' A zero From together with a zero To marks that no period has been picked
                        ' yet. A finalRatioFrom of zero makes the Decimal division throw
                        ' DivideByZeroException.
                        If intRatioFrom = 0 And decRatioTo = 0.0 Then
                            intRatioFrom = CInt(objRatioDatatable.Rows(i).Item("finalRatioFrom"))
                            decRatioTo = CDec(objRatioDatatable.Rows(i).Item("finalRatioTo"))
                            decCompareNumber = CDec(decRatioTo / intRatioFrom)
                            decExcersicePrice = CDec(objRatioDatatable.Rows(i).Item("FinalExcersicePrice"))
                        Else
                            If (CDec(objRatioDatatable.Rows(i).Item("finalRatioTo")) / CInt(objRatioDatatable.Rows(i).Item("finalRatioFrom"))) > decCompareNumber Then
                                intRatioFrom = CInt(objRatioDatatable.Rows(i).Item("finalRatioFrom"))
                                decRatioTo = CDec(objRatioDatatable.Rows(i).Item("finalRatioTo"))
                                decCompareNumber = CDec(decRatioTo / intRatioFrom)
                                decExcersicePrice = CDec(objRatioDatatable.Rows(i).Item("FinalExcersicePrice"))
                            End If
                        End If
                    End If

                Next i
                ' This replaces the ExercisePrice taken from the actual period with the best
                ' period's price. When no period ends on or after strStartDate, all three columns
                ' become zero, while an empty ratio table leaves the row unchanged.
                .Rows(intRowIndex).Item("ExercisePrice") = decExcersicePrice
                .Rows(intRowIndex).Item("BestConvRatioFrom") = intRatioFrom
                .Rows(intRowIndex).Item("BestConvRatioTo") = decRatioTo
            End If
        End With
    End Sub

End Module
