' Maintains a loan stock's table of conversion periods, where each period row is six controls
' created at run time: From date, To date, number, hidden ratio, outstanding number and Remove
' button. Each control is kept in htbl under its name plus the row index, so htbl.Count / 6 gives
' the row count. btnNext_Click appends a row whose From date follows the previous row's To date,
' then locks that previous row. dtpExpiry_Validated copies the expiry date into the last row's To
' date, and dtpTo1_Validated checks the first row's To date and then recomputes every later From
' date. In update mode, both validators reject dates earlier than the latest recorded transactions
' for the selected grid row and restore the stored expiry date.
Partial Public Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form


    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim dtpFrom As LorviRix.TSi_DateTimePicker
        Dim dtpTo As LorviRix.TSi_DateTimePicker
        Dim txtOS As LorviRix.TSi_TextBox
        Dim txtRatio As LorviRix.TSi_TextBox
        Dim txtNo As LorviRix.TSi_TextBox
        Dim btnRemove As LorviRix.TSi_Button

        Dim i, intNoRecord As Short

        ' A False result from the shared check of the current rows against the expiry date
        ' abandons the click before the user is asked anything.
        If clsCommon.prefLSbtnValidation(htbl, dtpExpiry.Text, "loan stock", False) = False Then
            Exit Sub
        End If

        If MsgBox(clsYesNo.strClsYesNoNewRow, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle) = vbYes Then

            ' Six entries per row, so for example 18 entries in htbl mean 3 rows.
            intNoRecord = htbl.Count / 6
            For i = 1 To intNoRecord

                'Button Remove 
                If htbl("btnRemove" & i).enabled = True Then
                    htbl("btnRemove" & i).visible = False
                Else
                    htbl("btnRemove" & i).visible = False
                End If
            Next

            pnRatio.AutoScroll = True
            ' intStartIndex becomes the new row's number, so intStartIndex - 1 below always refers
            ' to the previous row, which must already be in htbl.
            intStartIndex = intStartIndex + 1

            ' Initialize the From date picker.
            dtpFrom = New LorviRix.TSi_DateTimePicker
            With dtpFrom
                .Name = "dtpFrom" & intStartIndex
                .Size = New System.Drawing.Size(110, 20)
                ' The From date is derived as the day after the previous row's To date, e.g. a To
                ' of 30 June gives a From of 1 July, and it is disabled because it is never typed.
                .Text = FormatDateTime(DateAdd("d", 1, htbl("dtpTo" & intStartIndex - 1).text), DateFormat.LongDate)
                .Location = New System.Drawing.Point(intInitStartLocationX, intInitStartLocationY + intGapY)
                .Enabled = False
            End With

            dtpTo = New LorviRix.TSi_DateTimePicker
            With dtpTo
                .Name = "dtpTo" & intStartIndex
                .Size = New System.Drawing.Size(110, 20)
                ' A new last row runs up to the expiry date until the user shortens it.
                .Text = dtpExpiry.Value
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX, intInitStartLocationY + intGapY)
            End With
            AddHandler dtpTo.Validated, AddressOf dtpTo_Validated

            ' Initialize the NO textBox.
            txtNo = New LorviRix.TSi_TextBox
            With txtNo
                .Name = "txtNoPS" & intStartIndex
                .Size = New System.Drawing.Size(100, 20)
                .DataType = "decimal"
                .DecimalPoint = 2
                .MaxLength = 20
                .FMergeMaxLength = 11
                ' Columns sit at fixed horizontal offsets from the first column, and the row is
                ' placed one gap below the previous one.
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 114, intInitStartLocationY + intGapY)
            End With

            txtRatio = New LorviRix.TSi_TextBox
            With txtRatio
                .Name = "txtRatio" & intStartIndex
                .Size = New System.Drawing.Size(50, 20)
                .DataType = "integer"
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 114 + 122, intInitStartLocationY + intGapY)
                ' The ratio box is hidden but still created and stored, which keeps six controls
                ' per row so the Count / 6 arithmetic stays right.
                .Visible = False
            End With

            ' Initialize the Initial NO. OS textBox.
            txtOS = New LorviRix.TSi_TextBox
            With txtOS
                .Name = "txtNoOS" & intStartIndex
                .Size = New System.Drawing.Size(100, 20)
                .DataType = "decimal"
                .DecimalPoint = 6
                .MaxLength = 35
                .FMergeMaxLength = 11
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 114 + 193, intInitStartLocationY + intGapY)
            End With

            ' Initialize the REMOVE button.
            btnRemove = New LorviRix.TSi_Button
            With btnRemove
                .Name = "btnRemove" & intStartIndex
                .Text = "Remove"
                .Size = New System.Drawing.Size(75, 23)
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 114 + 193 + 117, intInitStartLocationY + intGapY)
            End With
            AddHandler btnRemove.Click, AddressOf btnRemove_Click

            ' Moving the base Y down makes the next added row appear below this one.
            intInitStartLocationY = intInitStartLocationY + intGapY

            With pnRatio
                .Controls.Add(dtpFrom)
                .Controls.Add(dtpTo)
                .Controls.Add(txtNo)
                .Controls.Add(txtRatio)
                .Controls.Add(txtOS)
                .Controls.Add(btnRemove)
            End With

            With htbl
                ' Clearing any entry that already uses these names keeps the following Add calls
                ' from meeting a duplicate key.
                .Remove(dtpFrom.Name)
                .Remove(dtpTo.Name)
                .Remove(txtNo.Name)
                .Remove(txtRatio.Name)
                .Remove(txtOS.Name)
                .Remove(btnRemove.Name)

                .Add(dtpFrom.Name, dtpFrom)
                .Add(dtpTo.Name, dtpTo)
                .Add(txtNo.Name, txtNo)
                .Add(txtRatio.Name, txtRatio)
                .Add(txtOS.Name, txtOS)
                .Add(btnRemove.Name, btnRemove)
            End With

            ' Freezing the previous row's editable fields leaves only the newest row open, so the
            ' From dates derived from earlier To dates cannot drift.
            htbl("dtpTo" & intStartIndex - 1).enabled = False
            htbl("txtNoPS" & intStartIndex - 1).enabled = False
            htbl("txtNoOS" & intStartIndex - 1).enabled = False
        End If
    End Sub

    Private Sub dtpDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.LostFocus
        ' The first period always starts on the issue date.
        dtpFrom1.Value = dtpDate.Value
    End Sub

    Private Sub dtpExpiry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExpiry.Validated
        Dim intlastindex As Short
        Dim strNewExpirydate, strConvDate, strDI, strBondDate, strInterestDate, strLastTransHappen, strLastTransType, strOldExpiryDate As String
        Dim strMsg As String
        Dim strProcessType, strIDColumnValue As String
        Dim sDate As Object

        ' The last row's index, whose To date tracks the expiry date.
        intlastindex = htbl.Count / 6
        If intMode = EPSLibrary.FormMode.md_Insert Then
            ' On insert, the expiry must be later than the issue date; otherwise the last row's To
            ' date is left as it was.
            If dtpDate.Value >= dtpExpiry.Value Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRedempMoreThanDI, vbExclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            Else
                htbl("dtpTo" & intlastindex).value = dtpExpiry.Value
            End If
        ElseIf intMode = EPSLibrary.FormMode.md_Update Then
            ' Latest recorded conversion and redemption dates for the selected loan stock ID.
            strProcessType = "LS"
            strIDColumnValue = dgvLoanStock.CurrentRow.Cells("ID").Value
            strConvDate = clsCommon.checkPSLSMaxTransactionDate(strProcessType, "Conversion", CInt(strIDColumnValue))
            strDI = clsCommon.checkPSLSMaxTransactionDate(strProcessType, "Redeem", CInt(strIDColumnValue))

            strNewExpirydate = ""
            strOldExpiryDate = ""
            strLastTransType = ""

            With dgvLoanStock
                strInterestDate = EPSLibrary.getLatestDivDate("Interest", CInt(.CurrentRow.Cells("ID").Value))
                strBondDate = EPSLibrary.getLatestDivDate("Bond", CInt(.CurrentRow.Cells("ID").Value))
                ' The later of the latest interest and bond dates is taken as the last
                ' dividend-type transaction.
                If CDate(strInterestDate) > CDate(strBondDate) Then strLastTransHappen = strInterestDate Else strLastTransHappen = strBondDate

                ' "N/A" is swapped for a far-future date so CDate can parse it, and it is put back
                ' afterwards. When the last dividend falls in the expiry's year, in the same month
                ' or a later one, the dividend date is replaced by the current expiry date.
                If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999"
                If Format(CDate(strLastTransHappen), "yyyy") = Format(CDate(.CurrentRow.Cells("ExpiryDate").Value), "yyyy") Then
                    If CInt(Format(CDate(strLastTransHappen), "MM")) >= CInt(Format(CDate(.CurrentRow.Cells("ExpiryDate").Value), "MM")) Then
                        strLastTransHappen = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                    End If
                End If
                If .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999" Then .CurrentRow.Cells("ExpiryDate").Value = "N/A"
            End With

            ' The latest of conversion, redemption and dividend dates is the earliest expiry that
            ' can be accepted.
            If CDate(strConvDate) > CDate(strDI) Then
                strNewExpirydate = strConvDate
            Else
                strNewExpirydate = strDI
            End If

            If CDate(strNewExpirydate) > CDate(strLastTransHappen) Then
                strOldExpiryDate = strNewExpirydate
            Else
                strOldExpiryDate = strLastTransHappen
            End If

            ' A new expiry earlier than that latest transaction is refused, and the message names
            ' the transaction type.
            If CDate(strOldExpiryDate) > CDate(dtpExpiry.Text) Then

                ' On equal dates, conversion is named before redemption, and redemption before
                ' dividend.
                If CDate(strOldExpiryDate) = CDate(strConvDate) Then
                    strLastTransType = "Conversion"
                Else
                    If CDate(strOldExpiryDate) = CDate(strDI) Then
                        strLastTransType = "Redemption"
                    Else
                        If CDate(strOldExpiryDate) = CDate(strLastTransHappen) Then
                            strLastTransType = "Dividend"
                        End If
                    End If
                End If

                sDate = strOldExpiryDate
                strOldExpiryDate = clsLibrary.formatDate(sDate)

                strMsg = clsErrorMsg.strClsErrorMsgEditExpiryDate(strOldExpiryDate, strLastTransType)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                ' Both the expiry picker and the last row's To date are restored from the grid's
                ' stored expiry, using the same "N/A" swap.
                With dgvLoanStock
                    If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999"
                    dtpExpiry.Text = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                    htbl("dtpTo" & intlastindex).text = .CurrentRow.Cells("ExpiryDate").Value
                    If .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999" Then .CurrentRow.Cells("ExpiryDate").Value = "N/A"
                End With
            Else
                ' An accepted expiry becomes the last period's end.
                htbl("dtpTo" & intlastindex).text = dtpExpiry.Text
            End If
        End If

    End Sub

    Private Sub dtpTo1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo1.Validated
        Dim strErrorMsg As String
        Dim i, intlastindex As Short
        Dim strConvDate, strDI, strLastDate As String
        Dim strProcessType, strIDColumnValue As String
        Dim sDate As Object
        intlastindex = htbl.Count / 6
        strLastDate = ""
        ' Checks run in order: not before the issue date, not after the expiry, and strictly after
        ' its own From date. Any failure only shows a message, and later From dates are left
        ' unchanged.
        If dtpTo1.Value < dtpDate.Value Then
            strErrorMsg = clsErrorMsg.strClsErrorMsgToGreaterIssue(1)
            MsgBox(strErrorMsg, vbExclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf dtpTo1.Value > dtpExpiry.Value Then
            strErrorMsg = clsErrorMsg.strClsErrorMsgToEarlierRedemp(1)
            MsgBox(strErrorMsg, vbExclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf dtpTo1.Value <= dtpFrom1.Value Then
            strErrorMsg = clsErrorMsg.strClsErrorMsgToGreaterFrom(1)
            MsgBox(strErrorMsg, vbExclamation, EPSLibrary.strErrorMsgTitle)
        Else
            If intMode = EPSLibrary.FormMode.md_Update Then
                strProcessType = "LS"
                strIDColumnValue = dgvLoanStock.CurrentRow.Cells("ID").Value
                ' In update mode, the first period cannot end before the latest recorded
                ' conversion or redemption for the selected loan stock.
                strConvDate = clsCommon.checkPSLSMaxTransactionDate(strProcessType, "Conversion", CInt(strIDColumnValue))
                strDI = clsCommon.checkPSLSMaxTransactionDate(strProcessType, "Redeem", CInt(strIDColumnValue))
                If CDate(strConvDate) > CDate(strDI) Then
                    strLastDate = strConvDate
                Else
                    strLastDate = strDI
                End If

                If CDate(strLastDate) > CDate(dtpTo1.Text) Then
                    Dim intindex As Integer = 1

                    sDate = strLastDate
                    strLastDate = clsLibrary.formatDate(sDate)
                    Dim strErrorMsg1 As String = clsErrorMsg.strClsErrorMsgToGreaterCR(intindex, strLastDate)
                    MsgBox(strErrorMsg1, vbExclamation, EPSLibrary.strErrorMsgTitle)

                    ' The same "N/A" swap with a far-future date lets the stored expiry be
                    ' formatted back into the picker.
                    If dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "N/A" Then dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "12/31/2999"
                    dtpTo1.Text = clsLibrary.formatDate(dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value)
                    If dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "12/31/2999" Then dgvLoanStock.CurrentRow.Cells("ExpiryDate").Value = "N/A"
                    Exit Sub
                End If
            End If
            ' Recomputes the chain so that each row starts the day after the previous row ends;
            ' with only one row the loop does not run.
            For i = 2 To intlastindex
                htbl("dtpFrom" & i).Text = FormatDateTime(DateAdd("d", 1, htbl("dtpTo" & i - 1).Text), DateFormat.LongDate)
            Next
        End If
    End Sub

End Class
