' Builds SQL WHERE-clause fragments that limit rows to the reporting period set in the shared
' lRptParam, in three variants: one with the DivPaymentDetails table prefix on the year and
' quarter columns, one with bare column names, and one that starts with a SubCatId condition. In
' each, ReportMode picks the period column, and intYearID holds the month, quarter or year id for
' that mode, while intYTDyearID is used only in year-to-date mode. For quarterly reports with the
' Adj record type, the quarter id is turned into a month range by two PeriodMonth lookups. A mode
' or record type with no branch gives an empty string.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Public Class clsPnlCalculateExpensesWithRI
    '-------------------------------------------------------------------------------------------------------
    Private Function transFilterWithTableNameString(ByVal intYearID As Integer, ByVal intYTDyearID As Integer) As String
        ' Stays empty and is returned as is when no branch below matches, so the caller gets no
        ' filter text.
        Dim lstrTransFilter As String = ""
        Dim lintStartMonth, lintEndMonth As Integer
        Select Case lRptParam.ReportMode
            Case "YearToDate"
                ' In year-to-date mode intYearID is an upper bound inside year intYTDyearID: Adj
                ' bounds MonthId and Edit bounds QuarterId. For example, Adj with intYearID 5 and
                ' intYTDyearID 3 gives "MonthId <= 5 AND DivPaymentDetails.YearID = 3".
                Select Case CShort(lRptParam.PnLRecordType)
                    Case enuRecType.Adj  'Monthly
                        lstrTransFilter = "MonthId <= " & intYearID & " AND DivPaymentDetails.YearID = " & intYTDyearID
                    Case enuRecType.Edit  'Quarterly
                        lstrTransFilter = "DivPaymentDetails.QuarterId <= " & intYearID & " AND DivPaymentDetails.YearID = " & intYTDyearID
                    Case Else

                End Select


            Case "Yearly"
                lstrTransFilter = "DivPaymentDetails.YearId = " & intYearID
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    ' The quarter's lowest and highest PeriodMonth ids bound MonthId. If quarter 2
                    ' holds month ids 4 to 6, the result is "MonthId >= 4 AND MonthId <= 6". This
                    ' costs two database calls each time.
                    lintStartMonth = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    lintEndMonth = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    lstrTransFilter = "MonthId >= " & lintStartMonth & " AND MonthId <= " & lintEndMonth
                Else
                    ' Record types other than Adj compare the quarter id directly, with no month
                    ' lookup.
                    lstrTransFilter = "DivPaymentDetails.QuarterId = " & intYearID
                End If
            Case "Monthly"
                ' In monthly mode intYearID is taken as a month id.
                lstrTransFilter = "MonthId = " & intYearID
            Case Else
        End Select
        Return lstrTransFilter
    End Function
    '-------------------------------------------------------------------------------------------------------
    Private Function transFilterString(ByVal intYearID As Integer, ByVal intYTDyearID As Integer) As String
        Dim lstrTransFilter As String = ""
        Dim lintStartMonth, lintEndMonth As Integer
        Select Case lRptParam.ReportMode
            Case "YearToDate"
                ' Same branches as transFilterWithTableNameString, but no column gets a table
                ' prefix.
                Select Case CShort(lRptParam.PnLRecordType)
                    Case enuRecType.Adj  'Monthly
                        lstrTransFilter = "MonthId <= " & intYearID & " AND YearID = " & intYTDyearID
                    Case enuRecType.Edit  'Quarterly
                        lstrTransFilter = "QuarterId <= " & intYearID & " AND YearID = " & intYTDyearID
                    Case Else
                End Select

            Case "Yearly"
                lstrTransFilter = "YearId = " & intYearID
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    ' Same month-range lookup as in the prefixed variant: the quarter id becomes
                    ' its first and last PeriodMonth ids.
                    lintStartMonth = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    lintEndMonth = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    lstrTransFilter = "MonthId >= " & lintStartMonth & " AND MonthId <= " & lintEndMonth
                Else
                    lstrTransFilter = "QuarterId = " & intYearID
                End If
            Case "Monthly"
                lstrTransFilter = "MonthId = " & intYearID
            Case Else
        End Select
        Return lstrTransFilter
    End Function
    '-------------------------------------------------------------------------------------------------------
    Private Function transFilterWithSubIDString(ByVal intSubID As Integer, ByVal intYearID As Integer, ByVal intYTDyearID As Integer) As String
        Dim lstrTransFilter As String = ""
        Dim lintStartMonth, lintEndMonth As Integer
        Select Case lRptParam.ReportMode
            Case "YearToDate"
                Select Case CShort(lRptParam.PnLRecordType)
                    Case enuRecType.Adj  'Monthly
                        ' Every branch here puts the SubCatId condition first. For example,
                        ' intSubID 7 in Monthly mode with intYearID 12 gives "SubCatId = 7 AND
                        ' MonthId = 12".
                        lstrTransFilter = "SubCatId = " & intSubID & " AND MonthId <= " & intYearID & " AND YearID = " & intYTDyearID
                    Case enuRecType.Edit  'Quarterly
                        lstrTransFilter = "SubCatId = " & intSubID & " AND QuarterId <= " & intYearID & " AND YearID = " & intYTDyearID
                    Case Else

                End Select


            Case "Yearly"
                lstrTransFilter = "SubCatId = " & intSubID & " AND YearId = " & intYearID
            Case "Quarterly"
                If lRptParam.PnLRecordType = enuRecType.Adj Then
                    lintStartMonth = clsLibrary.SelectInt32FromDB("SELECT Min(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    lintEndMonth = clsLibrary.SelectInt32FromDB("SELECT MAX(Id) FROM PeriodMonth WHERE QuarterId = " & intYearID)
                    ' The subcategory test is joined by AND to the quarter's month range from
                    ' PeriodMonth.
                    lstrTransFilter = "SubCatId = " & intSubID & " AND MonthId >= " & lintStartMonth & " AND MonthId <= " & lintEndMonth
                Else
                    lstrTransFilter = "SubCatId = " & intSubID & " AND QuarterId = " & intYearID
                End If
            Case "Monthly"
                lstrTransFilter = "SubCatId = " & intSubID & " AND MonthId = " & intYearID
            Case Else
        End Select
        ' For an unhandled mode or record type this is empty, and the SubCatId condition is left
        ' out too.
        Return lstrTransFilter
    End Function
    '-------------------------------------------------------------------------------------------------------

End Class
