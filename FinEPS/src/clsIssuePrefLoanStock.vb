' Manages a panel of numbered rows for a preference or loan-stock security. Each row has a From
' date, a To date, two count boxes, a ratio box and a remove button, all named with the row number
' as a suffix and also stored in a hashtable under those names. removePrefLSRatioRowRecord takes a
' row out of both the panel and the hashtable and re-enables the new last row; in amend mode it
' uses checkPSLSMaxTransactionDate to lock rows already covered by recorded transactions.
' prefLSClearObjectsSub cuts the panel back to row 1, and prefLSbtnValidation checks every row in
' the hashtable. The caller keeps the row count and next Y position and must take their updated
' values from the returned array.
Imports System.Windows.Forms

Public Class clsIssuePrefLoanStock
    ''' <summary>
    ''' Builds an Access-style query for the latest TransDate of one security. strType "pref" reads
    ''' the preference tables and any other value reads the loan-stock tables; strTransType
    ''' "Conversion" reads the transaction table and any other value reads the redemption table. For
    ''' example, "pref" with "Redeem" queries PrefRedemption for PresShareID = intID. When no row
    ''' matches, the IIf gives 1/1/1799, so the query yields a date that can be compared rather than
    ''' null.
    ''' </summary>
    Public Function checkPSLSMaxTransactionDate(ByVal strType As String, ByVal strTransType As String, ByVal intID As Integer) As String
        Dim strSQLString As String
        If strTransType = "Conversion" Then
            strSQLString = "SELECT IIf(Max(TransDate) Is Null, #1/1/1799#, Max(TransDate)) AS TransDate "
            If strType = "pref" Then
                strSQLString = strSQLString & "FROM PrefTrans WHERE PresShareID = " & intID
            Else
                strSQLString = strSQLString & "FROM LoanStockTrans WHERE LoanStockID = " & intID
            End If
        Else
            strSQLString = "SELECT IIf(Max(TransDate) Is Null, #1/1/1799#, Max(TransDate)) AS TransDate "
            If strType = "pref" Then
                strSQLString = strSQLString & "FROM PrefRedemption WHERE PresShareID = " & intID
            Else
                strSQLString = strSQLString & "FROM LoanStockRedemption WHERE LoanStockID = " & intID
            End If
        End If
        Return clsLibrary.SelectDateToStringFromDB(strSQLString)
    End Function

    Public Function removePrefLSRatioRowRecord(ByVal sender As Object, ByVal objPanel As Panel, ByVal intStartIndex As Integer, ByVal htbl As Hashtable, ByVal strDate As String, ByVal intMode As Short, ByVal intInitStartLocationY As Integer, Optional ByVal strType As String = "", Optional ByVal intID As Integer = 0) As String()
        ' sender must be a Button, since DirectCast throws for any other control.
        Dim btnSender As Button = DirectCast(sender, Button)
        ' The row number is the text after "btnRemove" in the button name, so "btnRemove3" gives
        ' "3" and "btnRemove12" gives "12".
        Dim intIndex As String = btnSender.Name.Substring("btnRemove".Length)
        Dim intLocationY As Integer = btnSender.Location.Y
        Dim arrRetString(2) As String
        ' Each of the six sweeps removes one kind of control whose name contains its prefix plus
        ' the row number. Matching uses IndexOf, so for row 1 a name such as "dtpFrom12" also
        ' contains "dtpFrom1" and matches.
        For Each c As Control In objPanel.Controls
            If TypeOf c Is LorviRix.TSi_DateTimePicker Then
                Dim dtp As LorviRix.TSi_DateTimePicker = DirectCast(c, LorviRix.TSi_DateTimePicker)
                If dtp.Name.IndexOf("dtpFrom" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(dtp)
                End If
            End If
        Next
        For Each c As Control In objPanel.Controls
            If TypeOf c Is LorviRix.TSi_DateTimePicker Then
                Dim dtp As LorviRix.TSi_DateTimePicker = DirectCast(c, LorviRix.TSi_DateTimePicker)
                If dtp.Name.IndexOf("dtpTo" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(dtp)
                End If
            End If
        Next
        For Each c As Control In objPanel.Controls
            If TypeOf c Is TextBox Then
                Dim txt As TextBox = DirectCast(c, TextBox)
                If txt.Name.IndexOf("txtNoPS" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(txt)
                End If
            End If
        Next
        For Each c As Control In objPanel.Controls
            If TypeOf c Is TextBox Then
                Dim txt As TextBox = DirectCast(c, TextBox)
                If txt.Name.IndexOf("txtRatio" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(txt)
                End If
            End If
        Next
        For Each c As Control In objPanel.Controls
            If TypeOf c Is TextBox Then
                Dim txt As TextBox = DirectCast(c, TextBox)
                If txt.Name.IndexOf("txtNoOS" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(txt)
                End If
            End If
        Next
        For Each c As Control In objPanel.Controls
            If TypeOf c Is Button Then
                Dim btn As Button = DirectCast(c, Button)
                If btn.Name.IndexOf("btnRemove" & intIndex) <> -1 Then
                    objPanel.Controls.Remove(btn)
                End If
            End If
        Next

        Try
            ' Drops the six hashtable entries of every row from the removed one up to
            ' intStartIndex. When the removed row is the last one, with index equal to
            ' intStartIndex, only its own entries go. arrRetString(2) ends up holding the ratio
            ' text of row intStartIndex, read before its entry is removed.
            For i As Integer = CInt(intIndex) To intStartIndex
                arrRetString(2) = htbl("txtRatio" & i).text
                With htbl
                    .Remove("txtRatio" & i)
                    .Remove("dtpFrom" & i)
                    .Remove("dtpTo" & i)
                    .Remove("txtNoPS" & i)
                    .Remove("txtNoOS" & i)
                    .Remove("btnRemove" & i)
                End With
            Next

            ' Arithmetic binds tighter than &, so intIndex "3" gives the keys "dtpTo2" and
            ' "btnRemove2". The previous row's To date takes strDate and its remove button is
            ' shown.
            htbl("dtpTo" & CDbl(intIndex) - 1).Text = strDate
            htbl("btnRemove" & (CDbl(intIndex) - 1)).visible = True
            ' When the previous row is row 1, both remaining branches hide its button, so removing
            ' row 2 leaves row 1 with no visible remove button.
            If (CDbl(intIndex) - 1 <> 1) Then
                htbl("btnRemove" & CDbl(intIndex) - 1).visible = True
            ElseIf htbl("btnRemove" & CDbl(intIndex) - 1).visible = True Then
                htbl("btnRemove" & CDbl(intIndex) - 1).visible = False
            Else 'CDbl(intIndex) - 1 = 1
                htbl("btnRemove" & CDbl(intIndex) - 1).visible = False
            End If
            ' In insert mode the new last row (intStartIndex - 1) becomes editable again, and its
            ' remove button is enabled only above row 1.
            If intMode = EPSLibrary.FormMode.md_Insert Then
                'Create
                htbl("dtpTo" & intStartIndex - 1).enabled = True
                htbl("txtNoPS" & intStartIndex - 1).enabled = True
                htbl("txtNoOS" & intStartIndex - 1).enabled = True
                If ((intStartIndex - 1) > 1) Then
                    htbl("btnRemove" & intStartIndex - 1).enabled = True
                End If
            Else
                'Amend
                Dim strPSLSMaxTransDate As String
                ' The cut-off is the later of the latest conversion date and the latest redemption
                ' date. If the new last row's From date falls after it, the whole row is editable;
                ' otherwise only its To date can change. With no recorded transactions both
                ' queries give 1/1/1799, so a From date such as 1/4/2020 unlocks the row.
                Dim strPSMaxTransDate As String = checkPSLSMaxTransactionDate(strType, "Conversion", intID)
                Dim strRMaxTransDate As String = checkPSLSMaxTransactionDate(strType, "Redeem", intID)
                If CDate(strPSMaxTransDate) > CDate(strRMaxTransDate) Then
                    strPSLSMaxTransDate = strPSMaxTransDate
                Else
                    strPSLSMaxTransDate = strRMaxTransDate
                End If

                If CDate(htbl("dtpFrom" & (intStartIndex - 1)).text) > CDate(strPSLSMaxTransDate) Then
                    htbl("dtpTo" & intStartIndex - 1).enabled = True
                    htbl("txtNoPS" & intStartIndex - 1).enabled = True
                    htbl("txtNoOS" & intStartIndex - 1).enabled = True
                    htbl("btnRemove" & intStartIndex - 1).enabled = True
                Else
                    htbl("dtpTo" & intStartIndex - 1).enabled = True
                    htbl("txtNoPS" & intStartIndex - 1).enabled = False
                    htbl("txtNoOS" & intStartIndex - 1).enabled = False
                    htbl("btnRemove" & intStartIndex - 1).enabled = False
                End If
            End If
        Catch ex As Exception
            ' A missing key returns Nothing, and the late-bound member call on it then throws. The
            ' error is shown here, and the counters below are still decremented.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
        End Try
        ' Both values are passed ByVal, so the caller must read the new row count and the Y
        ' position, moved up by 30, from the array. For example, 4 and 200 come back as "3" and
        ' "170".
        intStartIndex -= 1
        intInitStartLocationY -= 30

        arrRetString(0) = intStartIndex
        arrRetString(1) = intInitStartLocationY

        Return arrRetString
    End Function

    ''' <summary>
    ''' Removes every date picker, text box and button in the panel except the row-1 controls,
    ''' including any of those types that are not part of a row. Nothing happens when intStartIndex
    ''' is 1 or less, and the whole sweep runs intStartIndex times. Only the panel changes; no
    ''' hashtable is passed in, so its entries are left to the caller.
    ''' </summary>
    Public Sub prefLSClearObjectsSub(ByVal intStartIndex As Integer, ByVal objPanel As Panel)
        If intStartIndex > 1 Then
            For i As Integer = 1 To intStartIndex
                For Each c As Control In objPanel.Controls
                    If TypeOf c Is LorviRix.TSi_DateTimePicker Then
                        Dim dtp As LorviRix.TSi_DateTimePicker = DirectCast(c, LorviRix.TSi_DateTimePicker)
                        ' A name match is exact, so only "dtpFrom1" and "dtpTo1" are kept.
                        If (dtp.Name <> "dtpFrom1") And (dtp.Name <> "dtpTo1") Then
                            objPanel.Controls.Remove(dtp)
                        End If
                    End If
                Next
                For Each c As Control In objPanel.Controls
                    If TypeOf c Is TextBox Then
                        Dim txt As TextBox = DirectCast(c, TextBox)
                        If (txt.Name <> "txtNoPS1") And (txt.Name <> "txtNoOS1") _
                            And (txt.Name <> "txtRatio1") Then
                            objPanel.Controls.Remove(txt)
                        End If
                    End If
                Next
                For Each c As Control In objPanel.Controls
                    If TypeOf c Is Button Then
                        Dim btn As Button = DirectCast(c, Button)
                        If btn.Name <> "btnRemove1" Then
                            objPanel.Controls.Remove(btn)
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every row passes. At the first failing check it shows one message
    ''' naming that row and exits, returning the default False.
    ''' </summary>
    Public Function prefLSbtnValidation(ByVal htbl As Hashtable, ByVal strExpiryDate As String, ByVal strType As String, ByVal blnSave As Boolean) As Boolean
        ' Each row holds six hashtable entries, so 18 entries give 3 rows; the Double quotient is
        ' rounded to Integer on assignment.
        Dim intLastListIndex As Integer = htbl.Count / 6
        For i As Integer = 1 To intLastListIndex
            'date from greater than date to
            If Not blnSave Then
                If CDate(htbl("dtpTo" & i).text) >= CDate(strExpiryDate) Then
                    Dim strClsErrorMsgToEarlierRedemp As String = clsErrorMsg.strClsErrorMsgToEarlierRedemp(CShort(i))
                    MsgBox(strClsErrorMsgToEarlierRedemp, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Function
                End If
            Else
                If CDate(htbl("dtpTo" & i).text) > CDate(strExpiryDate) Then
                    Dim strClsErrorMsgToEarlierRedemp As String = clsErrorMsg.strClsErrorMsgToEarlierRedemp(CShort(i))
                    MsgBox(strClsErrorMsgToEarlierRedemp, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Function
                End If
            End If
            ' A row's From date must be strictly earlier than its To date, so equal dates fail.
            If CDate(htbl("dtpFrom" & i).text) >= CDate(htbl("dtpTo" & i).text) Then
                Dim strClsErrorMsgToGreaterFrom As String = clsErrorMsg.strClsErrorMsgToGreaterFrom(CShort(i))
                MsgBox(strClsErrorMsgToGreaterFrom, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            End If
            ' Both counts must be filled in and non-zero. Text that is not a number makes the
            ' conversion throw, and nothing here catches it.
            If htbl("txtNoPS" & i).text = "" Then
                Dim strClsErrorMsgNoOfSecurities As String = clsErrorMsg.strClsErrorMsgNoOfSecurities(CShort(i), strType)
                MsgBox(strClsErrorMsgNoOfSecurities, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            ElseIf CDbl(htbl("txtNoPS" & i).text) = 0 Then
                Dim strClsErrorMsgNoOfSecurities As String = clsErrorMsg.strClsErrorMsgNoOfSecuritiesZero(CShort(i), strType)
                MsgBox(strClsErrorMsgNoOfSecurities, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            End If
            If htbl("txtNoOS" & i).text = "" Then
                Dim strClsErrorMsgOrdShare As String = clsErrorMsg.strClsErrorMsgOrdShare(CShort(i))
                MsgBox(strClsErrorMsgOrdShare, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            ElseIf CDec(htbl("txtNoOS" & i).text) = 0 Then
                Dim strClsErrorMsgOrdShareZero As String = clsErrorMsg.strClsErrorMsgOrdShareZero(CShort(i))
                MsgBox(strClsErrorMsgOrdShareZero, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            End If
        Next
        If blnSave Then
            ' On save, the last row's To date must also equal strExpiryDate exactly.
            If CDate(htbl("dtpTo" & intLastListIndex).text) <> CDate(strExpiryDate) Then
                Dim strClsErrorMsgToSameRedemp As String = clsErrorMsg.strClsErrorMsgToSameRedemp(CShort(intLastListIndex))
                MsgBox(strClsErrorMsgToSameRedemp, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Function
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Empty text is replaced by "0". A value above 100 is rejected with a message, and the text is
    ''' reset to decDividend, while 100 itself is accepted. decDividend is never updated here, so
    ''' storing accepted values is left to the caller.
    ''' </summary>
    Public Sub preftxtDividend_TextChanged(ByRef txtDividend As LorviRix.TSi_TextBox, ByRef decDividend As Decimal)
        If txtDividend.Text = "" Then
            txtDividend.Text = "0"
        End If
        If CDec(txtDividend.Text) > 100 Then
            Dim strErrorMsgOrdRateAmt As String = clsErrorMsg.strClsErrorMsgOrdRateAmt("dividend")
            MsgBox(strErrorMsgOrdRateAmt, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            txtDividend.Text = decDividend
            Exit Sub
        Else
        End If
    End Sub

End Class
