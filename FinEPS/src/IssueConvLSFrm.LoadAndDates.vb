' Manages a form where conversion periods are entered as rows of controls held in htbl, keyed by
' control name plus row number. Load seeds htbl with the six controls of row 1, then fills the
' sub-category list and the grids. dtpTo_Validated checks each later row's To date against its
' From date and dtpExpiry. In update mode it also checks the last row against the latest recorded
' transaction. If every check passes, it chains each From date to the day after the previous row's
' To date.
Partial Public Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form

    Private Sub dtpTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i, intStopLoop, j, intLoop As Int16
        Dim strMsg, strMsg2, strMaxTransDate, strRedempMaxTransDate, strExpireDate1, strCheck As String
        Dim obj As Object
        ' Each row adds six entries, so 18 entries gives 3 rows.
        intStopLoop = htbl.Count / 6
        ' Row 1 is not checked here, and the first failing row ends the handler before any From
        ' dates are chained.
        For i = 2 To intStopLoop
            If CDate(htbl("dtpTo" & i).value) <= CDate(htbl("dtpFrom" & i).value) Then
                strMsg = clsErrorMsg.strClsErrorMsgToGreaterFrom(i)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            ElseIf CDate(htbl("dtpTo" & i).value) > dtpExpiry.Value Then
                strMsg = clsErrorMsg.strClsErrorMsgToEarlierRedemp(i)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            End If
        Next

        If intMode = EPSLibrary.FormMode.md_Update Then
            strMaxTransDate = clsCommon.checkPSLSMaxTransactionDate("ls", "Conversion", CInt(dgvLoanStock.CurrentRow.Cells("ID").Value))
            strRedempMaxTransDate = clsCommon.checkPSLSMaxTransactionDate("ls", "Redeem", CInt(dgvLoanStock.CurrentRow.Cells("ID").Value))
            ' The later of the two transaction dates is the earliest allowed To date for the last
            ' row.
            If CDate(strMaxTransDate) > CDate(strRedempMaxTransDate) Then
                strCheck = strMaxTransDate
            Else
                strCheck = strRedempMaxTransDate
            End If
            If CDate(strCheck) > CDate(htbl("dtpTo" & intStopLoop).value) Then
                strMsg2 = clsErrorMsg.strClsErrorMsgToGreaterCR(intStopLoop, clsLibrary.formatDate(strCheck))
                MsgBox(strMsg2, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ' An "N/A" expiry is briefly swapped for 12/31/2999 so it can be formatted into
                ' the last To picker, then restored.
                If dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "N/A" Then
                    dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "12/31/2999"
                End If
                htbl("dtpTo" & intStopLoop).value = clsLibrary.formatDate(dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value)
                If dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "12/31/2999" Then
                    dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "N/A"
                End If
                Exit Sub
            End If
        End If

        For intLoop = 2 To intStopLoop
            ' If row 1 ends on 10 Jan, row 2 starts on 11 Jan, shown as a long date.
            htbl("dtpFrom" & intLoop).text = FormatDateTime(DateAdd("d", 1, htbl("dtpTo" & intLoop - 1).text), 1)
        Next
    End Sub


    Private Sub IssueConvLSFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With htbl
            ' Clearing first leaves only row 1, so the count divided by six starts at 1.
            .Clear()
            .Add(dtpFrom1.Name, dtpFrom1)
            .Add(dtpTo1.Name, dtpTo1)
            .Add(txtNoPS1.Name, txtNoPS1)
            .Add(txtRatio1.Name, txtRatio1)
            .Add(txtNoOS1.Name, txtNoOS1)
            .Add(btnRemove1.Name, btnRemove1)
        End With

        SubCategory()
        RefreshDataGrid()
        refreshDatagridratio(intSclick)
    End Sub
    Public Sub SubCategory()
        Dim strSQL As String
        strSQL = "SELECT ID, Name, MainCategoryID FROM SubCategory WHERE NewCategory =1 and MainCategoryID=3"
        clsLibrary.cboMain(cboSub, strSQL, "Name", "ID")
    End Sub

End Class
