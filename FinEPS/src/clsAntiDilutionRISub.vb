' Derives per-transaction period splits for an anti-dilution calculation by rewriting a shared
' DataTable of share transactions in place. Main walks the original rows and, for each one, asks
' RetrieveDate for a revise table chosen by TransType. It then hands the row and that table to
' BindData, which sends the row either to BindDataCurrentYear or to its own comparative-period
' branch. Both paths call getRatioNExercisePrice to fetch conversion-ratio rows and
' compareConvRatio to pick one, then fill the ratio, exercise price, day-count, RIId and period
' columns. When revise entries with TypeOfShareID 8 fall between the period start and the
' transaction date, a new row flagged RISub = True is appended to the end of the same table for
' each such entry.
Option Strict Off
Option Explicit On

Imports FinEPS.clsLibrary
Imports FinEPS.clsReportLibrary

''' <summary>
''' The class has no fields, so all state travels through arguments and through the caller's
''' DataTable. With Option Strict Off, Object column values can be compared with numbers such as
''' TransType = 6, and Date values can be compared with String arguments, because both are converted
''' at run time. A value that cannot be converted, such as a date string CDate cannot parse under
''' the current culture, raises an exception at that point.
''' </summary>
Public Class clsAntiDilutionRISub
    ''' <summary>
    ''' Entry point that updates objDataTable row by row and returns nothing. An empty
    ''' strCoStartDate means only the current period is used; any other value makes the comparative
    ''' period take part. Row intOriRowsCount is itself processed, because a For loop includes its
    ''' upper bound, so that index must exist in the table when the loop reaches it.
    ''' </summary>
    Public Sub Main(ByVal intOriRowsCount As Integer, ByVal objDataTable As DataTable,
                    ByVal strCuStartDate As String, ByVal strCuEndDate As String, ByVal strCuReportDate As String,
                    Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "")
        ' Reassigned on every iteration, so each row gets its own revise table; nothing carries
        ' over from the previous row.
        Dim objReviseDataTable As DataTable

        With objDataTable
            ' An empty table skips all work. The check uses the live row count, not
            ' intOriRowsCount.
            If .Rows.Count > 0 Then
                Dim i As Integer
                ' BindData may append rows to this same table, but they go after the existing
                ' rows. The bound is the argument value fixed at entry, so those new rows are not
                ' visited again unless intOriRowsCount already reached past the rows that existed
                ' on entry.
                For i = 0 To intOriRowsCount
                    ' The mode is chosen from strCoStartDate alone, while RetrieveDate and
                    ' BindData also test strCoEndDate or use it in date arithmetic. The three
                    ' comparative strings are therefore expected to be all empty or all filled.
                    If strCoStartDate = "" Then
                        ' RetrieveDate must run before BindData, because BindData filters and
                        ' counts the rows of the table it returns.
                        objReviseDataTable = Me.RetrieveDate(objDataTable, i, strCuStartDate, strCuEndDate, strCuReportDate)

                        ' Current-only mode: the comparative arguments fall back to their empty
                        ' defaults, which sends BindData straight to BindDataCurrentYear.
                        Me.BindData(objDataTable, i, objReviseDataTable, strCuStartDate, strCuEndDate, strCuReportDate)
                    Else
                        ' Comparative mode: all six date strings are passed so RetrieveDate can
                        ' widen the lookup window back to the comparative start when the
                        ' transaction lies outside the current period.
                        objReviseDataTable = Me.RetrieveDate(objDataTable, i, strCuStartDate, strCuEndDate, strCuReportDate, strCoStartDate, strCoEndDate, strCoReportDate)

                        ' Same row index and the revise table just fetched; BindData decides per
                        ' row whether the current or the comparative branch writes the day counts.
                        Me.BindData(objDataTable, i, objReviseDataTable, strCuStartDate, strCuEndDate, strCuReportDate, strCoStartDate, strCoEndDate, strCoReportDate)
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Maps the row's TransType to a category string for AntiDilutionGetReviseData and chooses the
    ''' start of the lookup window. The end of the window is strCuReportDate in every branch.
    ''' Redemption, conversion and lapse types pass the row's TransId, while new-instrument types
    ''' (9, 11, 15, 16) pass 0.
    ''' </summary>
    Private Function RetrieveDate(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer,
                                    ByVal strCuStartDate As String, ByVal strCuEndDate As String, ByVal strCuReportDate As String,
                                    Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "") As DataTable
        ' For a TransType outside the listed values, no branch runs and this new, column-less
        ' DataTable is returned as is.
        Dim objReviseDataTable As New DataTable

        ' Every branch below reads ShareId, TransId and TransDate from this one row; only the
        ' category string and the start date differ.
        With objDataTable.Rows(intRowIndex)
            ' Each type follows the same three-way choice. Without a comparative period the window
            ' starts at strCuStartDate. With one, a TransDate inside the current start and end,
            ' both ends inclusive, also starts at strCuStartDate. Any other TransDate, for example
            ' one dated before the current start, starts the window at strCoStartDate.
            If .Item("TransType") = 6 Then 'Prefer Share Redemption
                If strCoEndDate <> "" Then
                    ' And, not AndAlso, is used, so both CDate conversions run even when the first
                    ' comparison is already False; an unparseable date string fails here either
                    ' way.
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("prefShareRedemp", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("prefShareRedemp", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("prefShareRedemp", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' New preference share: revise data is keyed by ShareId only, so 0 is passed where the
            ' other branches pass a transaction id.
            ElseIf .Item("TransType") = 9 Then 'New Prefer Share
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("prefShare", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("prefShare", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("prefShare", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), 0)
                End If
            ' Preference share conversion: TransId is passed so the revise data can refer to this
            ' particular conversion.
            ElseIf .Item("TransType") = 10 Then 'Prefer Share conversion
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("prefShareConv", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("prefShareConv", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("prefShareConv", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' New loan stock: like the new preference share branch, no transaction id is passed.
            ElseIf .Item("TransType") = 11 Then 'New Loan Stock
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("loanStock", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("loanStock", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("loanStock", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), 0)
                End If
            ' Conversion of loan stock keeps TransId, the same as the other conversion branches.
            ElseIf .Item("TransType") = 12 Then 'Conversion of Loan Stock
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("loanStockConv", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("loanStockConv", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("loanStockConv", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' Conversion of option: category "optionConvert", with TransId.
            ElseIf .Item("TransType") = 13 Then 'Conversion of Option
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("optionConvert", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("optionConvert", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("optionConvert", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' Conversion of warrant: category "warrantConvert", with TransId.
            ElseIf .Item("TransType") = 14 Then 'Conversion of Warrant
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("warrantConvert", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("warrantConvert", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("warrantConvert", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' New option: no transaction id; compareConvRatio later treats this type as a new
            ' instrument and chooses the best ratio rather than the one in force on TransDate.
            ElseIf .Item("TransType") = 15 Then 'New Option
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("option", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("option", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("option", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), 0)
                End If
            ' New warrant: same handling as a new option, under the "warrant" category.
            ElseIf .Item("TransType") = 16 Then 'New Warrant
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("warrant", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("warrant", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), 0)
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("warrant", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), 0)
                End If
            ' Loan stock redemption: TransId is passed, and later day counts for this type include
            ' the transaction day.
            ElseIf .Item("TransType") = 18 Then 'Loan Stock Redemption
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("loanStockRedemp", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("loanStockRedemp", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("loanStockRedemp", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' Option lapse: TransId is passed; this type also gets an exercise price and an
            ' inclusive day count further on.
            ElseIf .Item("TransType") = 20 Then 'Option Lapse
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("optionLapse", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("optionLapse", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("optionLapse", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            ' Warrant lapse: the last mapped type. Any TransType not matched above leaves
            ' objReviseDataTable as the empty table.
            ElseIf .Item("TransType") = 21 Then 'Warrant Lapse
                If strCoEndDate <> "" Then
                    If CDate(.Item("TransDate")) <= CDate(strCuEndDate) And CDate(.Item("TransDate")) >= CDate(strCuStartDate) Then
                        objReviseDataTable = AntiDilutionGetReviseData("warrantLapse", strCuStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    Else
                        objReviseDataTable = AntiDilutionGetReviseData("warrantLapse", strCoStartDate, strCuReportDate,
                                                                        .Item("ShareId"), .Item("TransId"))
                    End If
                Else
                    objReviseDataTable = AntiDilutionGetReviseData("warrantLapse", strCuStartDate, strCuReportDate,
                                                                    .Item("ShareId"), .Item("TransId"))
                End If
            End If
        End With

        ' The caller receives whatever table AntiDilutionGetReviseData produced for the chosen
        ' branch.
        Return objReviseDataTable
    End Function

    ''' <summary>
    ''' Router and comparative-period writer. With no comparative start, or with a TransDate inside
    ''' the current start and end (inclusive), the work goes to BindDataCurrentYear. Otherwise this
    ''' method fills the row's PRY* columns, sets CRYDays and CRYdaysTotal to 0, and may append
    ''' sub-rows to objDataTable.
    ''' </summary>
    Private Sub BindData(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objReviseDataTable As DataTable,
                            ByVal strCuStartDate As String, ByVal strCuEndDate As String, ByVal strCuReportDate As String,
                            Optional ByVal strCoStartDate As String = "", Optional ByVal strCoEndDate As String = "", Optional ByVal strCoReportDate As String = "")
        If strCoStartDate = "" Then
            Me.BindDataCurrentYear(objDataTable, intRowIndex, objReviseDataTable, strCuStartDate, strCuEndDate)
        ElseIf CDate(objDataTable.Rows(intRowIndex).Item("TransDate")) <= strCuEndDate And CDate(objDataTable.Rows(intRowIndex).Item("TransDate")) >= strCuStartDate Then
            Me.BindDataCurrentYear(objDataTable, intRowIndex, objReviseDataTable, strCuStartDate, strCuEndDate)
        Else
            ' Revise entries with TypeOfShareID 8 issued from the comparative start up to
            ' TransDate, both inclusive. strCoStartDate is pasted into the filter text unchanged,
            ' so it must already be in a date form that DataTable.Select accepts between # marks.
            Dim rowShare() As DataRow
            rowShare = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate >= #" & strCoStartDate & "# AND " & _
                                                    "IssueDate <= #" & FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate"))) & "#")
            ' At least one entry in the window means the transaction is split into sub-periods;
            ' otherwise the Else branch treats it as one unsplit period.
            If rowShare.Length > 0 Then
                ' The original row stays unflagged; only the rows appended below get RISub = True.
                objDataTable.Rows(intRowIndex).Item("RISub") = False

                ' The original row's period now starts at the issue date of the last matching
                ' entry in the revise table's row order, so it covers the stretch from that issue
                ' to TransDate.
                objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(rowShare(rowShare.Length - 1).Item("IssueDate"))
                ' The ratio table is fetched after ShareStartDate is set. Its revised columns
                ' depend on the last row of objReviseDataTable, not on rowShare.
                Dim objRatioNExercisePriceTable As DataTable = getRatioNExercisePrice(objDataTable, intRowIndex, objReviseDataTable)
                ' strCompare holds RatioFrom, RatioTo and, for option and warrant types only, an
                ' exercise price at index 2. Indexing 2 is therefore guarded by the same type list
                ' further on.
                Dim strCompare() As String = compareConvRatio(objDataTable, intRowIndex, objRatioNExercisePriceTable, strCoStartDate, strCoEndDate)

                ' Entries issued strictly after the new ShareStartDate. Their IDs are collected
                ' into RIId.
                Dim row() As DataRow = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                            FormatDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")) & "#")

                ' Both sides of this If write the same ratios; they differ only in how RIId is
                ' filled.
                If row.Length > 0 Then
                    objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                    objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))

                    Dim i As Integer
                    For i = 0 To row.Length - 1
                        ' IDs are appended to whatever RIId already holds, each followed by a
                        ' space.
                        objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId") & row(i).Item("ID") & " "
                    Next

                    ' Drops the trailing space. For example, IDs 4 and 7 build "4 7 ", which is
                    ' trimmed to "4 7".
                    objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId").ToString.Remove(objDataTable.Rows(intRowIndex).Item("RIId").ToString.Length - 1, 1)
                    ' Types 13, 14, 15, 16, 20 and 21 are the option and warrant types whose
                    ' strCompare has a third element. For other types, ExercisePrice is left
                    ' untouched.
                    If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                        objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                    End If
                Else
                    objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                    objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))
                    If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                        objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                    End If

                    ' "No" marks a period with no later entries, in place of an ID list.
                    objDataTable.Rows(intRowIndex).Item("RIId") = "No"
                End If

                ' For types 9, 11, 15, 16, 6, 18, 20 and 21 the count includes both end days; for
                ' the rest (10, 12, 13, 14) it excludes the end. For example, a start 10 days
                ' before TransDate gives 11 here and 10 in the Else branch. The week arguments to
                ' DateDiff do not affect a day interval.
                If objDataTable.Rows(intRowIndex).Item("TransType") = 9 Or objDataTable.Rows(intRowIndex).Item("TransType") = 11 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 6 Or objDataTable.Rows(intRowIndex).Item("TransType") = 18 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                Else
                    objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                End If

                ' The comparative branch leaves the current-year counts at zero, so this row
                ' contributes only through the PRY columns.
                objDataTable.Rows(intRowIndex).Item("CRYDays") = 0
                objDataTable.Rows(intRowIndex).Item("CRYdaysTotal") = 0
                ' Inclusive length of the comparative period. For example, an end date 364 days
                ' after the start gives 365.
                objDataTable.Rows(intRowIndex).Item("PRYdaysTotal") = DateDiff(DateInterval.Day, CDate(strCoStartDate), CDate(strCoEndDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                ' ActualTransDate keeps the real transaction date; the appended rows copy it while
                ' their own TransDate becomes an issue date.
                objDataTable.Rows(intRowIndex).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))
                objDataTable.Rows(intRowIndex).Item("PeriodStart") = FormatDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate"))
                objDataTable.Rows(intRowIndex).Item("PeriodEnd") = FormatDate(objDataTable.Rows(intRowIndex).Item("TransDate"))

                ' Appends one row per entry in rowShare, in the same order. Each new row covers
                ' the stretch ending at its entry's issue date, while the original row already
                ' covers the stretch from the last issue to TransDate.
                Dim j, k As Integer
                Dim intMaxRowCount As Integer
                For j = 0 To rowShare.Length - 1
                    ' Rows.Add with no values adds a row of column defaults at the end. Count - 1
                    ' is its index, and it is read again on each pass because the table grows.
                    objDataTable.Rows.Add()
                    intMaxRowCount = objDataTable.Rows.Count
                    objDataTable.Rows(intMaxRowCount - 1).Item("TransId") = objDataTable.Rows(intRowIndex).Item("TransId")
                    ' The sub-row's TransDate is the issue date of this entry, which becomes the
                    ' end of its period.
                    objDataTable.Rows(intMaxRowCount - 1).Item("TransDate") = CDate(rowShare(j).Item("IssueDate"))
                    objDataTable.Rows(intMaxRowCount - 1).Item("TransAmt") = objDataTable.Rows(intRowIndex).Item("TransAmt")
                    objDataTable.Rows(intMaxRowCount - 1).Item("TransType") = objDataTable.Rows(intRowIndex).Item("TransType")
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareId") = objDataTable.Rows(intRowIndex).Item("ShareId")
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareCategory") = objDataTable.Rows(intRowIndex).Item("ShareCategory")
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareExpiryDate") = objDataTable.Rows(intRowIndex).Item("ShareExpiryDate")
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareIssueDate") = objDataTable.Rows(intRowIndex).Item("ShareIssueDate")
                    objDataTable.Rows(intMaxRowCount - 1).Item("conversion") = objDataTable.Rows(intRowIndex).Item("conversion")
                    objDataTable.Rows(intMaxRowCount - 1).Item("Redempted") = objDataTable.Rows(intRowIndex).Item("Redempted")
                    objDataTable.Rows(intMaxRowCount - 1).Item("balance") = objDataTable.Rows(intRowIndex).Item("balance")

                    ' CRYDays and CRYdaysTotal copy the zeros set above. PRYDays starts at 0 and
                    ' is recomputed once ShareStartDate is known.
                    objDataTable.Rows(intMaxRowCount - 1).Item("CRYDays") = objDataTable.Rows(intRowIndex).Item("CRYDays")
                    objDataTable.Rows(intMaxRowCount - 1).Item("CRYdaysTotal") = objDataTable.Rows(intRowIndex).Item("CRYdaysTotal")
                    objDataTable.Rows(intMaxRowCount - 1).Item("PRYDays") = 0
                    objDataTable.Rows(intMaxRowCount - 1).Item("PRYdaysTotal") = objDataTable.Rows(intRowIndex).Item("PRYdaysTotal")

                    objDataTable.Rows(intMaxRowCount - 1).Item("RatioFrom") = objDataTable.Rows(intRowIndex).Item("RatioFrom")
                    ' Same value the original row received from strCompare(1), taken from the
                    ' array again instead of from the row.
                    objDataTable.Rows(intMaxRowCount - 1).Item("RatioTo") = CDec(strCompare(1))

                    objDataTable.Rows(intMaxRowCount - 1).Item("MarketPrice") = objDataTable.Rows(intRowIndex).Item("MarketPrice")
                    If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                        objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                        objDataTable.Rows(intMaxRowCount - 1).Item("ExercisePrice") = CDec(strCompare(2))
                    End If
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareAmount") = objDataTable.Rows(intRowIndex).Item("ShareAmount")
                    objDataTable.Rows(intMaxRowCount - 1).Item("EarningsAmount") = objDataTable.Rows(intRowIndex).Item("EarningsAmount")
                    objDataTable.Rows(intMaxRowCount - 1).Item("EPS") = objDataTable.Rows(intRowIndex).Item("EPS")
                    objDataTable.Rows(intMaxRowCount - 1).Item("CREPSRanking") = objDataTable.Rows(intRowIndex).Item("CREPSRanking")
                    objDataTable.Rows(intMaxRowCount - 1).Item("PREPSRanking") = objDataTable.Rows(intRowIndex).Item("PREPSRanking")
                    objDataTable.Rows(intMaxRowCount - 1).Item("CRADResult") = objDataTable.Rows(intRowIndex).Item("CRADResult")
                    objDataTable.Rows(intMaxRowCount - 1).Item("PRADResult") = objDataTable.Rows(intRowIndex).Item("PRADResult")
                    ' RISub = True is what tells these appended rows apart from the original
                    ' transaction rows.
                    objDataTable.Rows(intMaxRowCount - 1).Item("RISub") = True

                    ' Sub-periods chain together. The first starts at the later of the share issue
                    ' date and the comparative start; each later one starts at the previous
                    ' entry's issue date. For example, with issues on day 30 and day 90 and a
                    ' share issued before the period, the sub-rows cover start to day 30 and day
                    ' 30 to day 90, and the original row covers day 90 to TransDate.
                    If j = 0 Then
                        If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) >= CDate(strCoStartDate) Then
                            objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate"))
                        Else
                            objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(strCoStartDate)
                        End If
                    Else
                        objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(rowShare(j - 1).Item("IssueDate"))
                    End If

                    ' Reuses the row array for entries issued after this sub-row's own start, so
                    ' each sub-row lists its own set of later IDs.
                    row = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                                FormatDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate")) & "#")
                    ' Same ID-list format as the original row: space-separated, with the trailing
                    ' space removed, or "No" when there are none.
                    If row.Length > 0 Then
                        For k = 0 To row.Length - 1
                            objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = objDataTable.Rows(intMaxRowCount - 1).Item("RIId") & row(k).Item("ID") & " "
                        Next

                        objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = objDataTable.Rows(intMaxRowCount - 1).Item("RIId").ToString.Remove(objDataTable.Rows(intMaxRowCount - 1).Item("RIId").ToString.Length - 1, 1)
                    Else
                        objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = "No"
                    End If

                    objDataTable.Rows(intMaxRowCount - 1).Item("PeriodStart") = FormatDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate"))

                    ' The period ends the day before the issue, unless that day falls before the
                    ' comparative start; then the issue date itself is used, so the end never
                    ' lands before the period begins.
                    If DateAdd("d", -1, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")) >= strCoStartDate Then
                        objDataTable.Rows(intMaxRowCount - 1).Item("PeriodEnd") = FormatDate(DateAdd("d", -1, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")))
                    Else
                        objDataTable.Rows(intMaxRowCount - 1).Item("PeriodEnd") = FormatDate(DateAdd("d", 0, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")))
                    End If

                    objDataTable.Rows(intMaxRowCount - 1).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))
                    ' Exclusive day count from the sub-row's start to its issue date. For example,
                    ' day 30 to day 90 gives 60, with no +1 whatever the type.
                    objDataTable.Rows(intMaxRowCount - 1).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate")), CDate(objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    ' RowNo is the 1-based position of the appended row in the table.
                    objDataTable.Rows(intMaxRowCount - 1).Item("RowNo") = intMaxRowCount
                Next
            Else
                ' No entries in the window: the row is kept whole, with no appended rows.
                objDataTable.Rows(intRowIndex).Item("RISub") = False

                Dim objRatioNExercisePriceTable As DataTable = getRatioNExercisePrice(objDataTable, intRowIndex, objReviseDataTable)
                Dim strCompare() As String = compareConvRatio(objDataTable, intRowIndex, objRatioNExercisePriceTable, strCoStartDate, strCoEndDate)

                ' Unlike the split case, the later entries are those issued after TransDate
                ' itself.
                Dim row() As DataRow = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                            FormatDate(objDataTable.Rows(intRowIndex).Item("TransDate")) & "#")

                ' Both ratios are written before RIId is built; the exercise price follows only
                ' for the option and warrant types.
                objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))
                Dim j As Integer
                ' When row is empty the loop does not run, and the If below writes "No" instead of
                ' trimming.
                For j = 0 To row.Length - 1
                    objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId") & row(j).Item("ID") & " "
                Next

                If row.Length > 0 Then
                    objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId").ToString.Remove(objDataTable.Rows(intRowIndex).Item("RIId").ToString.Length - 1, 1)
                Else
                    objDataTable.Rows(intRowIndex).Item("RIId") = "No"
                End If
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                End If

                ' The period starts at the later of the share issue date and the comparative
                ' start.
                If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) >= CDate(strCoStartDate) Then
                    objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate"))
                Else
                    objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(strCoStartDate)
                End If

                If objDataTable.Rows(intRowIndex).Item("TransType") = 9 Or objDataTable.Rows(intRowIndex).Item("TransType") = 11 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 6 Or objDataTable.Rows(intRowIndex).Item("TransType") = 18 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    ' A strict > is used here against >= above, but when the two dates are equal
                    ' both formulas count from the same day, so the result matches.
                    If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) > CDate(strCoStartDate) Then
                        objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    Else
                        objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(strCoStartDate), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    End If
                Else
                    If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) > CDate(strCoStartDate) Then
                        objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    Else
                        objDataTable.Rows(intRowIndex).Item("PRYDays") = DateDiff(DateInterval.Day, CDate(strCoStartDate), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    End If
                End If
                objDataTable.Rows(intRowIndex).Item("CRYDays") = 0
                objDataTable.Rows(intRowIndex).Item("CRYdaysTotal") = 0
                ' PRYdaysTotal is computed the same way as in the split branch, so split and
                ' unsplit rows share one denominator for the comparative period.
                objDataTable.Rows(intRowIndex).Item("PRYdaysTotal") = DateDiff(DateInterval.Day, CDate(strCoStartDate), CDate(strCoEndDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                objDataTable.Rows(intRowIndex).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))
                ' Unsplit rows carry empty period strings; only split rows get PeriodStart and
                ' PeriodEnd dates.
                objDataTable.Rows(intRowIndex).Item("PeriodStart") = ""
                objDataTable.Rows(intRowIndex).Item("PeriodEnd") = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Current-period counterpart of BindData's comparative branch. It writes CRYDays and
    ''' CRYdaysTotal, sets both PRY columns to 0, and may append RISub sub-rows in the same chained
    ''' way, with the window opening at strCuStartDate.
    ''' </summary>
    Private Sub BindDataCurrentYear(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objReviseDataTable As DataTable,
                    ByVal strCuStartDate As String, ByVal strCuEndDate As String)
        ' Entries with TypeOfShareID 8 issued from strCuStartDate up to the transaction date, both
        ' inclusive; strCuStartDate goes into the filter text as given.
        Dim rowShare() As DataRow
        rowShare = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate >= #" & strCuStartDate & "# AND " & _
                        "IssueDate <= #" & FormatDate(objDataTable.Rows(intRowIndex).Item("TransDate")) & "#")
        If rowShare.Length > 0 Then
            objDataTable.Rows(intRowIndex).Item("RISub") = False

            ' The original row's period starts at the last matching issue date in the revise
            ' table's row order.
            objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(rowShare(rowShare.Length - 1).Item("IssueDate"))
            Dim objRatioNExercisePriceTable As DataTable = getRatioNExercisePrice(objDataTable, intRowIndex, objReviseDataTable)
            ' The current dates are passed, and compareConvRatio uses the start date only for
            ' new-instrument types.
            Dim strCompare() As String = compareConvRatio(objDataTable, intRowIndex, objRatioNExercisePriceTable, strCuStartDate, strCuEndDate)

            ' Entries strictly after the new start; their IDs become RIId.
            Dim row() As DataRow = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                        FormatDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")) & "#")

            If row.Length > 0 Then
                objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))

                Dim i As Integer
                For i = 0 To row.Length - 1
                    objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId") & row(i).Item("ID") & " "
                Next

                ' Removes the final separator space added by the loop above.
                objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId").ToString.Remove(objDataTable.Rows(intRowIndex).Item("RIId").ToString.Length - 1, 1)
                ' Only option and warrant types have strCompare(2), so ExercisePrice is written
                ' only for them.
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                End If
            Else
                objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                End If

                ' "No" stands for an empty ID list.
                objDataTable.Rows(intRowIndex).Item("RIId") = "No"
            End If

            ' Same inclusive and exclusive split by type as in the comparative branch. For
            ' example, 10 days between start and TransDate gives 11 for a new warrant (16) and 10
            ' for an option conversion (13).
            If objDataTable.Rows(intRowIndex).Item("TransType") = 9 Or objDataTable.Rows(intRowIndex).Item("TransType") = 11 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 6 Or objDataTable.Rows(intRowIndex).Item("TransType") = 18 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            Else
                objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            End If
            ' Inclusive length of the current period; a period whose end is 364 days after its
            ' start gives 365.
            objDataTable.Rows(intRowIndex).Item("CRYdaysTotal") = DateDiff(DateInterval.Day, CDate(strCuStartDate), CDate(strCuEndDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            ' This path writes only current-year figures; the comparative columns are zeroed so
            ' the two kinds of row can be summed side by side.
            objDataTable.Rows(intRowIndex).Item("PRYDays") = 0
            objDataTable.Rows(intRowIndex).Item("PRYdaysTotal") = 0
            objDataTable.Rows(intRowIndex).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))
            objDataTable.Rows(intRowIndex).Item("PeriodStart") = FormatDate(objDataTable.Rows(intRowIndex).Item("ShareStartDate"))
            objDataTable.Rows(intRowIndex).Item("PeriodEnd") = FormatDate(objDataTable.Rows(intRowIndex).Item("TransDate"))

            ' Appends one sub-row per entry in rowShare, each copying the original row and
            ' covering the stretch up to that entry's issue date.
            Dim j, k As Integer
            Dim intMaxRowCount As Integer
            For j = 0 To rowShare.Length - 1
                ' New default row at the end of the table; intMaxRowCount - 1 addresses it for all
                ' writes in this pass.
                objDataTable.Rows.Add()
                intMaxRowCount = objDataTable.Rows.Count
                objDataTable.Rows(intMaxRowCount - 1).Item("TransId") = objDataTable.Rows(intRowIndex).Item("TransId")
                ' The issue date becomes the sub-row's TransDate and the end of its period.
                objDataTable.Rows(intMaxRowCount - 1).Item("TransDate") = CDate(rowShare(j).Item("IssueDate"))
                objDataTable.Rows(intMaxRowCount - 1).Item("TransAmt") = objDataTable.Rows(intRowIndex).Item("TransAmt")
                objDataTable.Rows(intMaxRowCount - 1).Item("TransType") = objDataTable.Rows(intRowIndex).Item("TransType")
                objDataTable.Rows(intMaxRowCount - 1).Item("ShareId") = objDataTable.Rows(intRowIndex).Item("ShareId")
                objDataTable.Rows(intMaxRowCount - 1).Item("ShareCategory") = objDataTable.Rows(intRowIndex).Item("ShareCategory")
                objDataTable.Rows(intMaxRowCount - 1).Item("ShareExpiryDate") = objDataTable.Rows(intRowIndex).Item("ShareExpiryDate")
                objDataTable.Rows(intMaxRowCount - 1).Item("ShareIssueDate") = objDataTable.Rows(intRowIndex).Item("ShareIssueDate")
                objDataTable.Rows(intMaxRowCount - 1).Item("conversion") = objDataTable.Rows(intRowIndex).Item("conversion")
                objDataTable.Rows(intMaxRowCount - 1).Item("Redempted") = objDataTable.Rows(intRowIndex).Item("Redempted")
                objDataTable.Rows(intMaxRowCount - 1).Item("balance") = objDataTable.Rows(intRowIndex).Item("balance")

                ' CRYDays starts at 0 and is recomputed once ShareStartDate is set. PRYDays and
                ' PRYdaysTotal copy the zeros written to the original row above.
                objDataTable.Rows(intMaxRowCount - 1).Item("CRYDays") = 0
                objDataTable.Rows(intMaxRowCount - 1).Item("CRYdaysTotal") = objDataTable.Rows(intRowIndex).Item("CRYdaysTotal")
                objDataTable.Rows(intMaxRowCount - 1).Item("PRYDays") = objDataTable.Rows(intRowIndex).Item("PRYDays")
                objDataTable.Rows(intMaxRowCount - 1).Item("PRYdaysTotal") = objDataTable.Rows(intRowIndex).Item("PRYdaysTotal")

                objDataTable.Rows(intMaxRowCount - 1).Item("RatioFrom") = objDataTable.Rows(intRowIndex).Item("RatioFrom")
                ' RatioTo comes from strCompare(1), the same value the original row received.
                objDataTable.Rows(intMaxRowCount - 1).Item("RatioTo") = CDec(strCompare(1))

                objDataTable.Rows(intMaxRowCount - 1).Item("MarketPrice") = objDataTable.Rows(intRowIndex).Item("MarketPrice")
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intMaxRowCount - 1).Item("ExercisePrice") = CDec(strCompare(2))
                End If
                objDataTable.Rows(intMaxRowCount - 1).Item("ShareAmount") = objDataTable.Rows(intRowIndex).Item("ShareAmount")
                objDataTable.Rows(intMaxRowCount - 1).Item("EarningsAmount") = objDataTable.Rows(intRowIndex).Item("EarningsAmount")
                objDataTable.Rows(intMaxRowCount - 1).Item("EPS") = objDataTable.Rows(intRowIndex).Item("EPS")
                objDataTable.Rows(intMaxRowCount - 1).Item("CREPSRanking") = objDataTable.Rows(intRowIndex).Item("CREPSRanking")
                objDataTable.Rows(intMaxRowCount - 1).Item("PREPSRanking") = objDataTable.Rows(intRowIndex).Item("PREPSRanking")
                objDataTable.Rows(intMaxRowCount - 1).Item("CRADResult") = objDataTable.Rows(intRowIndex).Item("CRADResult")
                objDataTable.Rows(intMaxRowCount - 1).Item("PRADResult") = objDataTable.Rows(intRowIndex).Item("PRADResult")
                ' Marks the row as an appended sub-period rather than a source transaction.
                objDataTable.Rows(intMaxRowCount - 1).Item("RISub") = True

                ' The first sub-row starts at the later of the share issue date and
                ' strCuStartDate; each later one starts at the previous entry's issue date, so the
                ' periods meet end to start.
                If j = 0 Then
                    If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) >= CDate(strCuStartDate) Then
                        objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate"))
                    Else
                        objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(strCuStartDate)
                    End If
                Else
                    objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate") = CDate(rowShare(j - 1).Item("IssueDate"))
                End If

                ' IDs of entries issued after this sub-row's start, joined the same way as for the
                ' original row.
                row = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                            FormatDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate")) & "#")
                If row.Length > 0 Then
                    For k = 0 To row.Length - 1
                        objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = objDataTable.Rows(intMaxRowCount - 1).Item("RIId") & row(k).Item("ID") & " "
                    Next

                    objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = objDataTable.Rows(intMaxRowCount - 1).Item("RIId").ToString.Remove(objDataTable.Rows(intMaxRowCount - 1).Item("RIId").ToString.Length - 1, 1)
                Else
                    objDataTable.Rows(intMaxRowCount - 1).Item("RIId") = "No"
                End If

                objDataTable.Rows(intMaxRowCount - 1).Item("PeriodStart") = FormatDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate"))

                ' The day before the issue is used as the end when it is on or after
                ' strCuStartDate; otherwise the issue date itself is used, so PeriodEnd does not
                ' precede the period start.
                If DateAdd("d", -1, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")) >= strCuStartDate Then
                    objDataTable.Rows(intMaxRowCount - 1).Item("PeriodEnd") = FormatDate(DateAdd("d", -1, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")))
                Else
                    objDataTable.Rows(intMaxRowCount - 1).Item("PeriodEnd") = FormatDate(DateAdd("d", 0, objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")))
                End If
                ' All sub-rows point back to the real transaction date of the row they were split
                ' from.
                objDataTable.Rows(intMaxRowCount - 1).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))
                ' Exclusive count for every sub-row, whatever its type: a start on day 30 and an
                ' issue on day 90 give 60.
                objDataTable.Rows(intMaxRowCount - 1).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intMaxRowCount - 1).Item("ShareStartDate")), CDate(objDataTable.Rows(intMaxRowCount - 1).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                ' 1-based position of the appended row.
                objDataTable.Rows(intMaxRowCount - 1).Item("RowNo") = intMaxRowCount
            Next
        Else
            ' No entries in the current window: a single unsplit row.
            objDataTable.Rows(intRowIndex).Item("RISub") = False
            Dim objRatioNExercisePriceTable As DataTable = getRatioNExercisePrice(objDataTable, intRowIndex, objReviseDataTable)
            Dim strCompare() As String = compareConvRatio(objDataTable, intRowIndex, objRatioNExercisePriceTable, strCuStartDate, strCuEndDate)

            ' Entries issued after TransDate.
            Dim row() As DataRow = objReviseDataTable.Select("TypeOfShareID = 8 AND IssueDate > #" & _
                                        FormatDate(objDataTable.Rows(intRowIndex).Item("TransDate")) & "#")
            If row.Length > 0 Then
                objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))
                Dim j As Integer
                For j = 0 To row.Length - 1
                    objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId") & row(j).Item("ID") & " "
                Next

                ' Trims the trailing space; only reached when row has at least one element, so
                ' Remove has a character to drop.
                objDataTable.Rows(intRowIndex).Item("RIId") = objDataTable.Rows(intRowIndex).Item("RIId").ToString.Remove(objDataTable.Rows(intRowIndex).Item("RIId").ToString.Length - 1, 1)
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                End If
            Else
                objDataTable.Rows(intRowIndex).Item("RatioFrom") = CDec(strCompare(0))
                objDataTable.Rows(intRowIndex).Item("RatioTo") = CDec(strCompare(1))
                If objDataTable.Rows(intRowIndex).Item("TransType") = 13 Or objDataTable.Rows(intRowIndex).Item("TransType") = 14 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                    objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                    objDataTable.Rows(intRowIndex).Item("ExercisePrice") = CDec(strCompare(2))
                End If

                ' "No" when nothing was issued after TransDate.
                objDataTable.Rows(intRowIndex).Item("RIId") = "No"
            End If

            ' The period starts at the share issue date if it falls inside the current period,
            ' else at strCuStartDate.
            If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) >= CDate(strCuStartDate) Then
                objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate"))
            Else
                objDataTable.Rows(intRowIndex).Item("ShareStartDate") = CDate(strCuStartDate)
            End If

            If objDataTable.Rows(intRowIndex).Item("TransType") = 9 Or objDataTable.Rows(intRowIndex).Item("TransType") = 11 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 15 Or objDataTable.Rows(intRowIndex).Item("TransType") = 16 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 6 Or objDataTable.Rows(intRowIndex).Item("TransType") = 18 Or _
                objDataTable.Rows(intRowIndex).Item("TransType") = 20 Or objDataTable.Rows(intRowIndex).Item("TransType") = 21 Then
                ' For the inclusive types, the count runs from the later of the issue date and the
                ' period start to TransDate, plus one.
                If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) > CDate(strCuStartDate) Then
                    objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                Else
                    objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(strCuStartDate), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                End If
            Else
                ' For types 10, 12, 13 and 14 the same span is counted without the end day.
                If CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")) > CDate(strCuStartDate) Then
                    objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(objDataTable.Rows(intRowIndex).Item("ShareIssueDate")), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                Else
                    objDataTable.Rows(intRowIndex).Item("CRYDays") = DateDiff(DateInterval.Day, CDate(strCuStartDate), CDate(objDataTable.Rows(intRowIndex).Item("TransDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                End If
            End If
            ' Inclusive current-period length, the denominator shared with split rows.
            objDataTable.Rows(intRowIndex).Item("CRYdaysTotal") = DateDiff(DateInterval.Day, CDate(strCuStartDate), CDate(strCuEndDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            objDataTable.Rows(intRowIndex).Item("PRYDays") = 0
            objDataTable.Rows(intRowIndex).Item("PRYdaysTotal") = 0
            objDataTable.Rows(intRowIndex).Item("ActualTransDate") = FormatDate(CDate(objDataTable.Rows(intRowIndex).Item("TransDate")))

            ' Unsplit rows get empty period strings.
            objDataTable.Rows(intRowIndex).Item("PeriodStart") = ""
            objDataTable.Rows(intRowIndex).Item("PeriodEnd") = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds a SQL SELECT for the conversion-ratio rows of the row's ShareId and returns the table
    ''' dtblMain gives for it. The source tables depend on TransType: preference share for 6, 9 and
    ''' 10; loan stock for 11, 12 and 18; options and warrants for 13, 14, 15, 16, 20 and 21. Every
    ''' variant exposes finalRatioFrom and finalRatioTo, and the option variant adds
    ''' FinalExcersicePrice, which compareConvRatio reads.
    ''' </summary>
    Private Function getRatioNExercisePrice(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objReviseDataTable As DataTable) As DataTable
        Dim strSQL As String = ""
        Dim i As Integer
        ' i is the number of revise entries. It both decides whether revised columns are added and
        ' supplies the suffix of their names.
        i = objReviseDataTable.Rows.Count
        With objDataTable.Rows(intRowIndex)
            ' For a TransType in none of the three groups, strSQL stays as the empty string it
            ' started as and is passed to dtblMain unchanged.
            If .Item("TransType") = 6 Or .Item("TransType") = 9 Or .Item("TransType") = 10 Then
                strSQL = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvRateFrom AS RatioFrom, b.ConvRateTo AS RatioTo, "
                ' With revise entries present, the revised "To" value comes from a subquery keyed
                ' by the ID of the last revise row. For example, three entries produce the columns
                ' Revised3From and Revised3To, with the ID from row index 2.
                If i > 0 Then
                    ' The From side keeps the original ConvRateFrom; only the To side is revised.
                    ' The Format pattern renders the subquery result as a plain digit string with
                    ' up to 16 decimals.
                    strSQL = strSQL & "b.ConvRateFrom AS Revised" & CStr(i) & "From, " & _
                                "Format((SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareID = a.ID AND PrefShareRatioID = b.ID AND " & _
                                    "OrdinaryShareID = " & objReviseDataTable.Rows(i - 1).Item("ID") & "),'####################.################') AS Revised" & CStr(i) & "To, "
                    strSQL = strSQL & "Revised" & CStr(i) & "From AS finalRatioFrom, Revised" & CStr(i) & "To AS finalRatioTo "
                Else
                    ' No revise entries: the final columns are simply the original ratios.
                    strSQL = strSQL & "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo "
                End If
                ' ShareId is concatenated as a bare value, so it must be numeric for the WHERE
                ' clause to parse.
                strSQL = strSQL & "FROM PrefShare AS a INNER JOIN PrefShareRatio AS b ON a.ID = b.PrefShareID " & _
                    "WHERE a.ID = " & .Item("ShareId")
            ' Loan stock uses ConvFrom and ConvTo and a separate revised-ratio table, but has the
            ' same column layout as the preference share query.
            ElseIf .Item("TransType") = 11 Or .Item("TransType") = 12 Or .Item("TransType") = 18 Then
                strSQL = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvFrom AS RatioFrom, b.ConvTo AS RatioTo, "
                If i > 0 Then
                    strSQL = strSQL & "RatioFrom AS Revised" & CStr(i) & "From, " & _
                                "Format((SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockID = a.ID AND LoanStockRatioID = b.ID AND " & _
                                    "OrdinaryShareID = " & objReviseDataTable.Rows(i - 1).Item("ID") & "),'####################.################') AS Revised" & CStr(i) & "To, "
                    strSQL = strSQL & "Revised" & CStr(i) & "From AS finalRatioFrom, Revised" & CStr(i) & "To AS finalRatioTo "
                Else
                    strSQL = strSQL & "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo "
                End If
                strSQL = strSQL & "FROM LoanStock AS a INNER JOIN LoanStockRatio AS b ON a.ID = b.LoanStockID " & _
                    "WHERE a.ID = " & .Item("ShareId")
            ' Options and warrants also join an exercise-price table on matching OptionID and
            ' identical DateFrom/DateTo windows, so a ratio row without a matching price period is
            ' left out.
            ElseIf .Item("TransType") = 13 Or .Item("TransType") = 14 Or .Item("TransType") = 15 Or _
                    .Item("TransType") = 16 Or .Item("TransType") = 20 Or .Item("TransType") = 21 Then

                strSQL = "SELECT a.ID, a.TypeOfShareID, b.ID AS RatioID, b.ConvStartDate, b.ConvEndDate, b.ConvFrom AS RatioFrom, b.ConvTo AS RatioTo, c.ID AS ExPriceID, c.Price AS ExercisePrice, "
                If i > 0 Then
                    ' Two subqueries, both keyed by the last revise row's ID, revise the ratio and
                    ' the exercise price for the same entry.
                    strSQL = strSQL & "RatioFrom AS Revised" & CStr(i) & "From, " & _
                                "Format((SELECT RevisedTo FROM OptionRatioRevised WHERE OptionID = a.ID AND OptionRatioID = b.ID AND " & _
                                    "OrdinaryShareID = " & objReviseDataTable.Rows(i - 1).Item("ID") & "),'####################.################') AS Revised" & CStr(i) & "To, " & _
                                "Format((SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionID = a.ID AND OptionExercisePriceID = c.ID " & _
                                    "AND OrdinaryShareID = " & objReviseDataTable.Rows(i - 1).Item("ID") & "),'####################.################') AS Revised" & CStr(i) & "Price, "
                    strSQL = strSQL & "Revised" & CStr(i) & "From AS finalRatioFrom, Revised" & CStr(i) & "To AS finalRatioTo, Revised" & CStr(i) & "Price AS FinalExcersicePrice "
                Else
                    ' Without revise entries the exercise price passes through unchanged as
                    ' FinalExcersicePrice, the column name compareConvRatio expects.
                    strSQL = strSQL & "RatioFrom AS finalRatioFrom, RatioTo AS finalRatioTo, ExercisePrice AS FinalExcersicePrice "
                End If
                strSQL = strSQL & "FROM (Options AS a INNER JOIN OptionRatio AS b ON a.ID=b.OptionID) INNER JOIN " & _
                    "OptionExercisePrice AS c ON (b.ConvEndDate=c.DateTo) AND (b.ConvStartDate=c.DateFrom) AND " & _
                    "(b.OptionID=c.OptionID) WHERE a.ID = " & .Item("ShareId")
            End If
        End With

        ' dtblMain receives the assembled SQL, and its table is handed back unchanged to BindData
        ' and BindDataCurrentYear.
        Return dtblMain(strSQL)
    End Function

    ''' <summary>
    ''' Chooses one ratio row from objRatioDatatable and returns its values as strings: From and To,
    ''' plus an exercise price at index 2 for option and warrant types. A table with no usable row
    ''' leaves all values at 0. The callers convert the strings back with CDec.
    ''' </summary>
    Private Function compareConvRatio(ByVal objDataTable As DataTable, ByVal intRowIndex As Integer, ByVal objRatioDatatable As DataTable, _
                                        ByVal strStartDate As String, ByVal strEndDate As String) As String()
        Dim strCompare() As String
        Dim i As Integer
        ' finalRatioFrom is stored as an Integer, so a fractional value is rounded on assignment
        ' before it is used as a divisor.
        Dim intFinalRatioFrom As Integer = 0
        Dim decFinalRatioTo As Decimal = 0
        Dim decFinalExercisePrice As Decimal = 0
        Dim decFinalRatio As Decimal = 0
        With objDataTable
            ' For types 6, 10, 12, 13, 14, 18, 20 and 21, the ratio row whose conversion window
            ' contains TransDate (both ends inclusive) is used. If several windows contain it, the
            ' last one in table order wins.
            If .Rows(intRowIndex).Item("TransType") = 6 Or .Rows(intRowIndex).Item("TransType") = 10 Or .Rows(intRowIndex).Item("TransType") = 12 Or _
                .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or .Rows(intRowIndex).Item("TransType") = 18 Or _
                .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                For i = 0 To objRatioDatatable.Rows.Count - 1
                    If CDate(.Rows(intRowIndex).Item("TransDate")) >= CDate(objRatioDatatable.Rows(i).Item("ConvStartDate")) And _
                            CDate(.Rows(intRowIndex).Item("TransDate")) <= CDate(objRatioDatatable.Rows(i).Item("ConvEndDate")) Then
                        intFinalRatioFrom = objRatioDatatable.Rows(i).Item("finalRatioFrom")
                        decFinalRatioTo = objRatioDatatable.Rows(i).Item("finalRatioTo")
                        ' Only conversion and lapse types of options and warrants read
                        ' FinalExcersicePrice; for the other types in this group the price stays
                        ' 0.
                        If .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                            decFinalExercisePrice = objRatioDatatable.Rows(i).Item("FinalExcersicePrice")
                        End If
                    End If
                Next
            Else
                ' For the new-instrument types 9, 11, 15 and 16, every ratio row whose window ends
                ' on or after strStartDate is a candidate, and the one with the largest
                ' finalRatioTo / finalRatioFrom wins. For example, rows of 2-to-1 (0.5) and 1-to-1
                ' (1.0) give 1-to-1.
                For i = 0 To objRatioDatatable.Rows.Count - 1
                    If CDate(strStartDate) <= CDate(objRatioDatatable.Rows(i).Item("ConvEndDate")) Then
                        ' A candidate counts as the first one while both stored values are still
                        ' zero. A finalRatioFrom of 0 makes the Decimal division raise
                        ' DivideByZeroException.
                        If intFinalRatioFrom = 0 And CDbl(decFinalRatioTo) = 0 Then
                            intFinalRatioFrom = objRatioDatatable.Rows(i).Item("finalRatioFrom")
                            decFinalRatioTo = objRatioDatatable.Rows(i).Item("finalRatioTo")
                            decFinalRatio = decFinalRatioTo / intFinalRatioFrom
                            ' Only new options and warrants carry an exercise price in this group;
                            ' preference shares and loan stock leave it at 0.
                            If .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Then
                                decFinalExercisePrice = objRatioDatatable.Rows(i).Item("FinalExcersicePrice")
                            End If
                        ElseIf (CDec(objRatioDatatable.Rows(i).Item("finalRatioTo")) / CInt(objRatioDatatable.Rows(i).Item("finalRatioFrom"))) > decFinalRatio Then
                            intFinalRatioFrom = objRatioDatatable.Rows(i).Item("finalRatioFrom")
                            decFinalRatioTo = objRatioDatatable.Rows(i).Item("finalRatioTo")
                            decFinalRatio = decFinalRatioTo / intFinalRatioFrom
                            If .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Then
                                decFinalExercisePrice = objRatioDatatable.Rows(i).Item("FinalExcersicePrice")
                            End If
                        End If
                    End If
                Next
            End If
            ' The array length follows the same option and warrant type list that the callers
            ' check before reading index 2.
            If .Rows(intRowIndex).Item("TransType") = 13 Or .Rows(intRowIndex).Item("TransType") = 14 Or _
                .Rows(intRowIndex).Item("TransType") = 15 Or .Rows(intRowIndex).Item("TransType") = 16 Or _
                .Rows(intRowIndex).Item("TransType") = 20 Or .Rows(intRowIndex).Item("TransType") = 21 Then
                ' ReDim with upper bound 2 gives three elements.
                ReDim strCompare(2)
                ' Numbers become strings through implicit conversion under the current culture,
                ' and the callers' CDec reverses it under that same culture.
                strCompare(0) = intFinalRatioFrom
                strCompare(1) = decFinalRatioTo
                strCompare(2) = decFinalExercisePrice
            Else
                ' Two elements for the non-option types, so index 2 does not exist for them.
                ReDim strCompare(1)
                strCompare(0) = intFinalRatioFrom
                strCompare(1) = decFinalRatioTo
            End If
        End With

        ' The array is never Nothing here, because both branches above ReDim it before any value
        ' is stored.
        Return strCompare
    End Function
End Class
