' Checks whether a fiscal year still has dividend records before it is deleted, by counting rows
' for a year id in payment tables. Both functions pick a COUNT query from a type key, run it
' through clsLibrary.SelectInt32FromDB, and on a count above zero show a warning from clsErrorMsg
' and return False; a zero count returns True. They share no state and need no call order.
Imports FinEPS.Library
Imports FinEPS.ErrorMessage
Imports FinsecurityEPS

Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

#Region "Check Conversions Expenses"

    ' This method is checking if some expenses linked to the record to delete
    Private Function checkConvDiv(ByVal strType As String, ByVal intID As Integer) As Boolean

        ' Starts empty, so a strType that matches no Case sends an empty query text.
        Dim strSQLQueryTest As String = ""
        Dim intNumRecordTest As Integer

        ' The key only chooses the TypeOfShare and TypeOfTransaction filter values; intID is an
        ' Integer, so the appended year filter holds only digits.
        Select Case strType
            Case "PrefConv" ' For preferred shares conversion
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 9 AND TypeOfTransaction = 1 AND YearId = " & intID
            Case "PrefRedemp" ' For preferred shares redemption
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 9 AND TypeOfTransaction = 0 AND YearId = " & intID
            Case "LSConvInt" ' For interim LS conversion
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 11 AND TypeOfTransaction = 1 AND YearId = " & intID
            Case "LSRedempInt" ' For interim LS redemption
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 11 AND TypeOfTransaction = 0 AND YearId = " & intID
            Case "LSConvBond" ' For bond conversion
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 11 AND TypeOfTransaction = 1 AND YearId = " & intID
            Case "LSRedempBond" ' For bond redemption
                strSQLQueryTest = "SELECT COUNT(Id) FROM DivPaymentDetails " & _
                    "WHERE TypeOfShare = 11 AND TypeOfTransaction = 0 AND YearId = " & intID
        End Select

        ' For example, 3 matching detail rows give 3, which blocks the deletion below.
        intNumRecordTest = clsLibrary.SelectInt32FromDB(strSQLQueryTest)

        If intNumRecordTest > 0 Then
            Dim stryearDelMsg As String
            ' The message depends on the same strType key, with "year" passed as the context of
            ' the deletion.
            stryearDelMsg = clsErrorMsg.strClsErrorMsgDeleteConvExpenses(strType, "year")
            MsgBox(stryearDelMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ' False tells the caller the year still has linked conversion or redemption entries.
            Return False
        Else : Return True
        End If


    End Function


#End Region

#Region "Check Dividend"
    ' This method is checking if some dividends have been published in the year before deleting it
    Private Function checkDiv(ByVal strType As String, ByVal intID As Integer) As Boolean

        Dim strSQLQueryTest As String = ""
        Dim intNumRecordTest As Integer

        ' Each key reads its own monthly payment table, filtered only by YearId, not by share or
        ' transaction type.
        Select Case strType
            Case "Dividend" ' For common shares
                strSQLQueryTest = "SELECT COUNT(ID) FROM DivPaymentPSMonthly " & _
                    "WHERE YearId = " & intID
            Case "Interest" ' For loan stocks
                strSQLQueryTest = "SELECT COUNT(ID) FROM DivPaymentLSMonthly " & _
                    "WHERE YearId = " & intID
            Case "Bond" ' For bonds
                strSQLQueryTest = "SELECT COUNT(ID) FROM DivPaymentDisLSMonthly " & _
                    "WHERE YearId = " & intID
        End Select

        intNumRecordTest = clsLibrary.SelectInt32FromDB(strSQLQueryTest)

        ' Any single published row is enough to refuse; only a zero count returns True.
        If intNumRecordTest > 0 Then
            Dim stryearDelMsg As String
            stryearDelMsg = clsErrorMsg.strClsErrorMsgDeleteYearDividend(strType)
            MsgBox(stryearDelMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        Else : Return True
        End If


    End Function
#End Region

End Class
