' Manages the dynamic rows of conversion-ratio controls on the loan stock form, along with the
' form's tab, button and field handlers. SelectLSRatio loads the ratio records of the selected
' grid row. It fills the designer-made first row and builds one new row of controls in pnRatio for
' each further record. Every row's six controls are stored in htbl under their names, so later
' code finds the last row by the suffix intStartIndex or by htbl.Count / 6. ClearObjects removes
' the generated rows and resets htbl and the layout counters to the first row only.
' btnRemove_Click keeps those counters in step through values returned by clsCommon.
' btnDelete_Click deletes a record and its related rows in one transaction, after checks for the
' data lock, redemptions and dividend records.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports LorviRix

Partial Public Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form

    '0 for add,1 for edit

#Region "Ratio Control"
    ''' <summary>
    ''' Row 0 of the result goes into the controls ending in 1. Each later row increments
    ''' intStartIndex and gets six new controls named with that suffix, placed one intGapY below the
    ''' previous row. It expects the counters ClearObjects sets, so with three records and
    ''' intStartIndex at 1, the rows get suffixes 1, 2 and 3, and intStartIndex ends at 3.
    ''' </summary>
    Private Sub SelectLSRatio()
        Dim ratio_dt As DataTable = GetBSRViewDataTable("loanstock", dgvLoanStock.CurrentRow.Cells("ID").Value)
        Dim i As Short
        Dim btnRemove As TeldeVia_Button
        Dim dtpFrom, dtpTo As TeldeVia_DateTimePicker
        Dim txtNoOS, txtNoPS, txtRatio As TeldeVia_TextBox
        For i = 0 To ratio_dt.Rows.Count - 1
            If i = 0 Then
                txtRatio1.Text = ratio_dt.Rows(0).Item("ID").ToString
                dtpFrom1.Value = ratio_dt.Rows(0).Item("ConvStartDate")
                dtpTo1.Value = ratio_dt.Rows(0).Item("ConvEndDate")
                ' ConvertFrom is shown with 2 decimals and ConvertTo with 6, matching the
                ' DecimalPoint values of the generated text boxes. For example, 1.5 becomes "1.50"
                ' and 0.3333333 becomes "0.333333".
                txtNoPS1.Text = CDbl(ratio_dt.Rows(0).Item("ConvertFrom").ToString).ToString("N2")
                txtNoOS1.Text = CDbl(ratio_dt.Rows(0).Item("ConvertTo").ToString).ToString("N6")
                ' The start date of a loaded ratio can never be edited.
                dtpFrom1.Enabled = False
                ' Each name is removed before it is added because Hashtable.Add throws on a
                ' duplicate key, while Remove ignores a missing one. Loading again therefore
                ' leaves one entry per name.
                With htbl
                    .Remove(dtpFrom1.Name)
                    .Remove(dtpTo1.Name)
                    .Remove(txtNoPS1.Name)
                    .Remove(txtRatio1.Name)
                    .Remove(txtNoOS1.Name)
                    .Remove(btnRemove1.Name)

                    .Add(dtpFrom1.Name, dtpFrom1)
                    .Add(dtpTo1.Name, dtpTo1)
                    .Add(txtNoPS1.Name, txtNoPS1)
                    .Add(txtRatio1.Name, txtRatio1)
                    .Add(txtNoOS1.Name, txtNoOS1)
                    .Add(btnRemove1.Name, btnRemove1)
                End With
                ' A ratio that started before today is frozen if it also ended before today, and
                ' stays editable in end date and both amounts if it ends today or later. A ratio
                ' starting today or later keeps whatever enabled state its controls already had.
                If dtpFrom1.Value < Date.Today Then
                    If dtpTo1.Value < Date.Today Then
                        dtpTo1.Enabled = False
                        txtNoPS1.Enabled = False
                        txtNoOS1.Enabled = False
                    Else
                        dtpTo1.Enabled = True
                        txtNoPS1.Enabled = True
                        txtNoOS1.Enabled = True
                    End If
                End If
            Else
                ' Lets rows that extend past the panel's height be scrolled into view.
                pnRatio.AutoScroll = True
                intStartIndex = intStartIndex + 1
                'dtpFrom
                dtpFrom = New TeldeVia_DateTimePicker
                With dtpFrom
                    .Name = "dtpFrom" & intStartIndex
                    .Size = New System.Drawing.Size(110, 20)
                    ' With ClearObjects' values (X 11, Y 33, gaps 116 and 30), the second row sits
                    ' at Y 63 and the third at 93. Across a row, the columns fall at X 11, 127,
                    ' 241, 363 (hidden), 434 and 551.
                    .Location = (New System.Drawing.Point(intInitStartLocationX, (intInitStartLocationY + intGapY)))
                    .Value = ratio_dt.Rows(i).Item("ConvStartDate")
                    .Enabled = False
                End With
                'dtpTo
                dtpTo = New TeldeVia_DateTimePicker
                With dtpTo
                    .Name = "dtpTo" & intStartIndex
                    .Size = New System.Drawing.Size(110, 20)
                    .Location = (New System.Drawing.Point(intInitStartLocationX + intGapX, intInitStartLocationY + intGapY))
                    .Value = CStr(ratio_dt.Rows(i).Item("ConvEndDate").ToString)
                End With
                ' End-date edits on generated rows go to dtpTo_Validated.
                AddHandler dtpTo.Validated, AddressOf dtpTo_Validated
                'txtNoPS
                txtNoPS = New TeldeVia_TextBox
                With txtNoPS
                    .Name = "txtNoPS" & intStartIndex
                    .Size = New System.Drawing.Size(100, 20)
                    .DataType = "decimal"
                    .DecimalPoint = 2
                    .MaxLength = 20
                    .FMergeMaxLength = 11
                    .Location = (New System.Drawing.Point((intInitStartLocationX + intGapX) + 114, intInitStartLocationY + intGapY))
                    .Text = CDbl(ratio_dt.Rows(i).Item("ConvertFrom").ToString).ToString("N2")
                End With
                'txtRatio
                txtRatio = New TeldeVia_TextBox
                ' This hidden box carries the row's ratio record ID, not a displayed value.
                With txtRatio
                    .Name = "txtRatio" & intStartIndex
                    .Size = New System.Drawing.Size(50, 20)
                    .DataType = "integer"
                    .Location = (New System.Drawing.Point((intInitStartLocationX + intGapX) + 114 + 122, intInitStartLocationY + intGapY))
                    .Text = ratio_dt.Rows(i).Item("ID").ToString
                    .Visible = False
                End With
                'txtNoOS
                txtNoOS = New TeldeVia_TextBox
                With txtNoOS
                    .Name = "txtNoOS" & intStartIndex
                    .Size = New System.Drawing.Size(100, 20)
                    .DataType = "decimal"
                    .DecimalPoint = 6
                    .MaxLength = 35
                    .FMergeMaxLength = 11
                    .Location = (New System.Drawing.Point((intInitStartLocationX + intGapX) + 114 + 193, intInitStartLocationY + intGapY))
                    .Text = CDbl(ratio_dt.Rows(i).Item("ConvertTo").ToString).ToString("N6")
                End With
                btnRemove = New TeldeVia_Button
                With btnRemove
                    .Name = "btnRemove" & intStartIndex
                    .Text = "Remove"
                    .Size = New System.Drawing.Size(75, 23)
                    ' Remove buttons are created hidden. After the loop only the last row's button
                    ' is shown, so rows come off from the end.
                    .Visible = False
                    .Location = New System.Drawing.Point((intInitStartLocationX + intGapX) + 114 + 193 + 117, intInitStartLocationY + intGapY)
                End With
                ' Generated remove buttons share the handler of btnRemove1.
                AddHandler btnRemove.Click, AddressOf btnRemove_Click

                ' Y advances only after this row is placed, so the next row lands one gap lower.
                intInitStartLocationY = intInitStartLocationY + intGapY
                With pnRatio
                    .Controls.Add(dtpFrom)
                    .Controls.Add(dtpTo)
                    .Controls.Add(txtNoPS)
                    .Controls.Add(txtRatio)
                    .Controls.Add(txtNoOS)
                    .Controls.Add(btnRemove)
                End With
                With htbl
                    .Remove(dtpFrom.Name)
                    .Remove(dtpTo.Name)
                    .Remove(txtNoPS.Name)
                    .Remove(txtRatio.Name)
                    .Remove(txtNoOS.Name)
                    .Remove(btnRemove.Name)

                    .Add(dtpFrom.Name, dtpFrom)
                    .Add(dtpTo.Name, dtpTo)
                    .Add(txtNoPS.Name, txtNoPS)
                    .Add(txtRatio.Name, txtRatio)
                    .Add(txtNoOS.Name, txtNoOS)
                    .Add(btnRemove.Name, btnRemove)
                End With
                ' Same lock rule as the first row. Here dtpFrom is already disabled whatever the
                ' dates are.
                If dtpFrom.Value < Date.Today Then
                    If dtpTo.Value >= Date.Today Then
                        dtpTo.Enabled = True
                        txtNoPS.Enabled = True
                        txtNoOS.Enabled = True
                    Else
                        dtpTo.Enabled = False
                        txtNoPS.Enabled = False
                        txtNoOS.Enabled = False
                    End If
                End If
            End If
        Next
        ' Shows the final row's remove button. With no records the loop does nothing, and this
        ' looks up whatever suffix intStartIndex already holds.
        htbl("btnRemove" & intStartIndex).visible = True
        ' Both branches hide btnRemove1, so the first row is never removable after a load. With a
        ' single record, the button shown by the line above is hidden again here.
        If btnRemove1.Visible = True Then btnRemove1.Visible = False Else btnRemove1.Visible = False
    End Sub
#End Region
    ''' <summary>
    ''' Column formatting for the browse grid is delegated to a shared routine.
    ''' </summary>
    Private Sub dgvLoanStock_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLoanStock.DataBindingComplete
        LoanStockDataGridDataBindingComplete(dgvLoanStock)
    End Sub

    Private Sub dgvLoanStockLS_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLoanStockLS.DataBindingComplete
        loanStockConversionDataGridDataBindingComplete(dgvLoanStockLS, False)
    End Sub

    ''' <summary>
    ''' Refreshes the subcategory list on every tab click. Choosing the tab at index 1 switches to
    ''' insert mode and clears the form, so reaching it by a click starts a blank entry.
    ''' </summary>
    Private Sub tcbLS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbLS.Click
        SubCategory()
        If tcbLS.SelectedIndex = 1 Then
            intMode = EPSLibrary.FormMode.md_Insert
            ClearObjects()
        End If
    End Sub

    ''' <summary>
    ''' The generated rows are removed first, while intStartIndex still holds the current row count,
    ''' and only then is it reset to 1. htbl is rebuilt with just the six first-row controls, which
    ''' keeps htbl.Count / 6 equal to 1.
    ''' </summary>
    Private Sub ClearObjects()
        clsCommon.prefLSClearObjectsSub(intStartIndex, pnRatio)
        intStartIndex = 1
        With htbl
            .Clear()
            .Add(txtRatio1.Name, txtRatio1)
            .Add(dtpFrom1.Name, dtpFrom1)
            .Add(dtpTo1.Name, dtpTo1)
            .Add(txtNoPS1.Name, txtNoPS1)
            .Add(txtNoOS1.Name, txtNoOS1)
            .Add(btnRemove1.Name, btnRemove1)
        End With
        ' Base layout origin and spacing that SelectLSRatio and the remove routine use to place
        ' rows.
        intInitStartLocationX = 11
        intInitStartLocationY = 33
        intGapX = 116
        intGapY = 30
        txtNoPS1.Enabled = True
        txtNoOS1.Enabled = True
        dtpTo1.Enabled = True
        dtpDate.Enabled = True
        dtpExpiry.Enabled = True
        btnAdd.Enabled = True
        btnNext.Enabled = True
        txtFacevalue.Enabled = True
        cboRed.Enabled = True
        cboSub.Enabled = True
        gbo_data.Enabled = True
        gboRatio.Enabled = True
        btnAdd.Visible = True
        ' ReadInterest is the value txtInterest reverts to when an entry over 100 is rejected.
        Me.ReadInterest = 0
        With Me
            .cboSub.Text = ""
            .txtRemarks.Text = ""
            .txtInterest.Text = CStr(0)
            .dtpDate.Value = Now.Date
            .dtpFrom1.Value = Now.Date
            .dtpTo1.Value = Now.Date
            .dtpExpiry.Value = Now.Date
            .cboRed.SelectedIndex = 0
            .txtFacevalue.Text = ""
        End With
        ' stack holds values returned when rows are removed in edit mode. Clearing it drops any
        ' pending removals from the previous record.
        stack.Clear()
        txtNoPS1.Text = ""
        txtNoOS1.Text = ""
        txtRatio1.Text = ""
        ' Save is enabled only when the user's access allows saving.
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then btnSave.Enabled = True Else btnSave.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbLS.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MsgBox(clsYesNo.strClsYesNoDelete, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo _
                + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = _
                MsgBoxResult.Yes Then

            'checking started
            Dim dt As DataTable
            Dim facevalue, LoanStockBalance As Long

            ' While the data lock is on, records issued before strDataLockYear cannot be deleted.
            If blnDataLock = True Then
                If CDate(Me.dgvLoanStock.CurrentRow.Cells("IssueDate").Value) < CDate(strDataLockYear) Then
                    Dim strMsgLock As String = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date")
                    MsgBox(strMsgLock, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If
            End If

            Dim share_id As Integer = Me.dgvLoanStock.CurrentRow.Cells("ID").Value
            dt = loanStockSelectDetail(share_id)

            ' Both amounts come from the stored record, not the grid, and CLng rounds any
            ' fractional part.
            With dt.Rows(0)
                LoanStockBalance = CLng(.Item("LoanStockBalance"))
                facevalue = CLng(.Item("FaceValue"))
            End With

            ' Deletion is allowed only if nothing has been redeemed, meaning the balance still
            ' equals the face value. For example, a face value of 1,000,000 with a balance of
            ' 800,000 shows the redeem message instead.
            If LoanStockBalance = facevalue Then
                Dim intTotalDivID As Integer
                ' Any records counted under "loanStock" or under "DisCounted" for this ID block
                ' the deletion.
                intTotalDivID = countDiv("loanStock", share_id)
                If intTotalDivID > 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgShareDDivRecord, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                Else
                    intTotalDivID = countDiv("DisCounted", share_id)
                    If intTotalDivID > 0 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgShareDDivRecord, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        Exit Sub
                    End If
                End If

                Dim subID As Integer = Me.dgvLoanStock.CurrentRow.Cells("SubCategoryID").Value
                ' Sets NewCategory on the record's subcategory under main category 3. It runs
                ' inside the same transaction as the deletes, so it is undone with them.
                Dim changeNewSub As String = "UPDATE SubCategory SET NewCategory = 1 WHERE MainCategoryID = 3 AND ID = " & subID

                Dim myConnection As OleDbConnection = New OleDbConnection(db_conn.ConnectDB)
                Dim myCmd As OleDbCommand = New OleDbCommand(changeNewSub, myConnection)
                myConnection.Open()
                ' All six statements share one transaction and commit after the last one. A
                ' failure in any of them rolls back everything, including the subcategory update.
                ITransaction = myCmd.Connection.BeginTransaction
                myCmd.Transaction = ITransaction
                Try
                    myCmd.ExecuteNonQuery()
                    Dim strSQL As String

                    strSQL = "DELETE FROM LoanStockRatio WHERE LoanStockID = " & share_id
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM LoanStock WHERE ID = " & share_id
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM ImpactOfRevise WHERE ShareID = " & share_id & " AND MainID = 3"
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM LoanStockRevisedRatio WHERE LoanStockID = " & share_id
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM ShareRevisonLS WHERE LSSubCatID = " & subID
                    myCmd.CommandText = strSQL
                    myCmd.ExecuteNonQuery()

                    ITransaction.Commit()
                Catch OleException As OleDbException
                    ' After the error is shown, the transaction is rolled back and the exception
                    ' is rethrown, so the refresh below is skipped. Finally still closes the
                    ' connection.
                    MsgBox(OleException.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    myConnection.Close()
                    myCmd.Dispose()
                End Try

                ' The grids and the subcategory list are reloaded only after a successful commit.
                RefreshDataGrid()
                refreshDatagridratio(intSclick)
                SubCategory()
            Else
                Dim strErrorMsgDelSec As String = clsErrorMsg.strClsErrorMsgDelSecurities("Redeem")
                MsgBox(strErrorMsgDelSec, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            End If
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove1.Click
        If MsgBox(clsYesNo.strClsYesNoRemoveRow, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo _
                + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = _
                MsgBoxResult.Yes Then
            ' clsCommon removes the sender's row and returns, as strings, the new intStartIndex
            ' and the next row's Y. Insert mode passes "" and 0 because no stored record exists.
            ' In edit mode it passes "ls" and the record ID, and a non-empty third value is kept
            ' on stack.
            If intMode = EPSLibrary.FormMode.md_Insert Then
                Dim strRemoveRecord() As String
                strRemoveRecord = clsCommon.removePrefLSRatioRowRecord(sender, pnRatio, intStartIndex, htbl, dtpExpiry.Text, intMode, intInitStartLocationY, "", 0)
                intStartIndex = strRemoveRecord(0)
                intInitStartLocationY = strRemoveRecord(1)
            Else
                Dim strRemoveRecord() As String
                strRemoveRecord = clsCommon.removePrefLSRatioRowRecord(sender, pnRatio, intStartIndex, htbl, dtpExpiry.Text, intMode, intInitStartLocationY, "ls", dgvLoanStock.CurrentRow.Cells("ID").Value)
                intStartIndex = strRemoveRecord(0)
                intInitStartLocationY = strRemoveRecord(1)
                If strRemoveRecord(2) <> "" Then stack.Push(strRemoveRecord(2))
            End If
        End If
    End Sub

    Private Sub btnaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddnew.Click
        ' Clearing comes before setting the mode and switching tabs, so the detail tab opens blank
        ' in insert mode.
        SubCategory()
        ClearObjects()
        intMode = EPSLibrary.FormMode.md_Insert
        tcbLS.SelectTab("tcbDetail")
    End Sub

    Private Sub cboRed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRed.SelectedIndexChanged
        ' Index 2 fixes the expiry at a far-future date and disables it, while any other index
        ' resets it to today and enables it. In both cases the last row's end date follows the
        ' expiry. Each row adds six htbl entries, so 18 entries give row 3 and dtpTo3.
        If cboRed.SelectedIndex = 2 Then
            Try
                dtpExpiry.Value = New Date(2999, 12, 31)
                Me.dtpExpiry.Enabled = False
                Dim maxRecord As Short
                ' Errors in this branch are caught and ignored, while the other branch has no
                ' handler.
                maxRecord = CShort(htbl.Count / 6)
                htbl("dtpTo" & maxRecord).value = dtpExpiry.Value
            Catch ex As Exception
            End Try
        Else
            dtpExpiry.Value = Date.Today
            Me.dtpExpiry.Enabled = True
            Dim maxRecord As Short
            maxRecord = CShort(htbl.Count / 6)
            htbl("dtpTo" & maxRecord).value = dtpExpiry.Value
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Passes 3, the same main category number the delete uses for subcategories.
        ShowSubMain(Me, 3)
    End Sub

    ''' <summary>
    ''' Sets headers, widths and alignment of the redemption grid once binding is complete.
    ''' </summary>
    Private Sub dgvLSRed_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLSRed.DataBindingComplete
        With Me.dgvLSRed
            .Columns("TransDate").HeaderText = "Actual Date Of Redemption"
            .Columns("TransDate").Width = 131
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfLoanStock").HeaderText = "No. Of Loan Stock"
            .Columns("NoOfLoanStock").Width = 131
            .Columns("NoOfLoanStock").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        closeForm(Me)
    End Sub

    Private Sub txtFacevalue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFacevalue.Validated
        ' Only in update mode, and only when the entered face value differs from the grid's value,
        ' is the stored record checked. If part has been redeemed, meaning the balance differs
        ' from the face value, a message is shown and the text reverts to the stored value in N2
        ' format. For example, 500000 becomes "500,000.00".
        If intMode = EPSLibrary.FormMode.md_Update Then
            If txtFacevalue.Text <> "" AndAlso CDec(dgvLoanStock.CurrentRow.Cells("FaceValue").Value) <> CDec(txtFacevalue.Text) Then

                Dim dt As DataTable
                dt = loanStockSelectDetail(dgvLoanStock.CurrentRow.Cells("ID").Value)
                Dim facevalue, LoanStockBalance As Decimal

                With dt.Rows(0)
                    LoanStockBalance = .Item("LoanStockBalance")
                    facevalue = .Item("FaceValue")
                End With

                If LoanStockBalance <> facevalue Then
                    Dim strErrorMsg As String = clsErrorMsg.strClsErrorMsgEditNoSecurities("redeem")
                    MsgBox(strErrorMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    txtFacevalue.Text = CDbl(facevalue).ToString("N2")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtInterest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterest.TextChanged
        ' Writing "0" raises this handler again, and that pass then sees a number. A value over
        ' 100 is rejected and the stored ReadInterest is restored in N2 format, which again raises
        ' the handler to check the restored value.
        If Me.txtInterest.Text = "" Then Me.txtInterest.Text = CStr(0)
        If CDbl(Me.txtInterest.Text) > 100 Then
            Dim strErrorInterest As String = clsErrorMsg.strClsErrorMsgOrdRateAmt("interest")
            MsgBox(strErrorInterest, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Me.txtInterest.Text = CDbl(Me.ReadInterest).ToString("N2")
            Exit Sub
        End If
    End Sub

End Class
