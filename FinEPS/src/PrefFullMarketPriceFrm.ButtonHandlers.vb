' Handles the buttons, tabs and grids of a form for entering and deleting full-market-price
' preference share issues with a panel of conversion ratio rows built at runtime. Each ratio row
' is six controls (ratio, from date, to date, preference shares, ordinary shares, Remove), kept in
' htbl by name plus row number, so htbl.Count / 6 gives the row count and intStartIndex the newest
' row. btnNext appends a row below the last one using intInitStartLocationY and intGapY, and
' btnRemove hands removal to clsCommon and takes back the updated index and Y position.
' ClearObjects resets htbl to the designer's first row and runs before each new entry, from the
' tab click and from btnAddNew. Deletion checks the data lock, redemptions and dividends before
' running its deletes in one transaction.
Imports LorviRix
Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, showing that check's
    ''' message and returning False; True comes back only when every check, including the final
    ''' ratio-row check, passes.
    ''' </summary>
    Private Function btnSaveValidation() As Boolean
        Dim strErrMsg As String
        Dim strNoIssueErrMsg As String
        Dim strNoIssueIsZeroErrMsg As String

        ' When CheckFullMrkPrice rejects the issue date, this method returns False without showing
        ' a message of its own.
        If EPSLibrary.CheckFullMrkPrice(Me.dtpDate.Text, False, "") = False Then
            Return False
        End If
        'Check IsDataLock
        If EPSLibrary.blnDataLock = True Then
            ' With the data lock on, any issue date earlier than the lock year is refused; the
            ' message says "save" in Add mode and "edit" in every other mode.
            If CDate(Me.dtpDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
                strErrMsg = ""
                If intMode = EPSLibrary.FormMode.Add Then
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "issue date")
                Else
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "issue date")
                End If
                MsgBox(strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        If Me.txtNoIssue.Text = "" Then
            strNoIssueErrMsg = clsErrorMsg.strClsErrMsgComNoSecurities("shares")
            MsgBox(strNoIssueErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        Else
            'check no of shares is zero
            If Me.txtNoIssue.Text = 0 Then
                strNoIssueIsZeroErrMsg = clsErrorMsg.strClsErrMsgComSecuritiesZero("shares")
                MsgBox(strNoIssueIsZeroErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        If Me.txtPrice.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSharePrice, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        If Me.txtDividend.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdDividendRate, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        ' This compares the literal text "0.00", not a numeric value, so it matches only when the
        ' price box holds that exact two-decimal form.
        If Me.txtPrice.Text = "0.00" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSPriceZero, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        If Me.cboSub.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrMsgComSubCat, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        'Check redeemable
        If Me.cboRed.SelectedIndex = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdPrefRedeem, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If
        'Expiry date must be more than date of issue
        If CDate(Me.dtpExpiry.Text) <= CDate(Me.dtpDate.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdRedempMoreThanDI, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        ' Same ratio-row check that btnNext uses, but called here with True where btnNext passes
        ' False.
        If clsCommon.prefLSbtnValidation(htbl, Me.dtpExpiry.Text, "preference shares", True) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks the existing ratio rows, asks for confirmation, then builds the next row, registers
    ''' it in htbl and locks the row before it.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If Not clsCommon.prefLSbtnValidation(htbl, Me.dtpExpiry.Text, "preference shares", False) Then
            Exit Sub
        End If
        If MsgBox(clsYesNo.strClsYesNoNewRow, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            Dim i, col As Short
            Dim btnRemove As New TSi_Button
            Dim dtpFrom As New TSi_DateTimePicker
            Dim dtpTo As New TSi_DateTimePicker
            Dim txtNoOS As New TSi_TextBox
            Dim txtNoPS As New TSi_TextBox
            Dim txtRatio As New TSi_TextBox


            ' Assigning Count / 6 to a Short gives the number of rows, e.g. 12 entries give 2;
            ' every existing Remove button is then hidden whatever its enabled state, so only the
            ' new row's button is left visible.
            col = Me.htbl.Count / 6
            For i = 1 To col
                If Me.htbl("btnRemove" & i).enabled = True Then
                    Me.htbl("btnRemove" & i).visible = False
                Else
                    Me.htbl("btnRemove" & i).visible = False
                End If

            Next
            Me.Pn_converR.AutoScroll = True
            ' Incremented before naming, so the new controls carry the next row number and
            ' intStartIndex - 1 still points at the previous row.
            intStartIndex += 1

            With dtpFrom
                .Name = "dtpFrom" & intStartIndex
                .Size = New Size(110, 20)
                ' The new row starts the day after the previous row's To date, e.g. a previous To
                ' of 31 Dec gives a From of 1 Jan next year, and it is disabled so the periods
                ' stay back to back.
                .Text = FormatDateTime(DateAdd("d", 1, Me.htbl("dtpTo" & intStartIndex - 1).text), DateFormat.LongDate)
                ' Columns sit side by side by adding fixed widths to X (116, then 123, 106, 161,
                ' 121), and Y is the current start plus intGapY, so with a start of 23 and a gap
                ' of 30 the first added row lands at 53.
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX, intInitStartLocationY + intGapY)
                .Enabled = False
            End With

            With dtpTo
                .Name = "dtpTo" & intStartIndex
                .Size = New Size(110, 20)
                ' A new row's To date defaults to the issue's expiry date.
                .Text = Me.dtpExpiry.Value
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 116, intInitStartLocationY + intGapY)
            End With
            AddHandler dtpTo.Validated, AddressOf dtpTo_Validated


            With txtNoPS
                .Name = "txtNoPS" & intStartIndex
                .Size = New Size(100, 20)
                .DataType = "integer"
                .MaxLength = 20
                .FMergeMaxLength = 10
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 116 + 123, intInitStartLocationY + intGapY)
            End With

            With txtRatio
                .Name = "txtRatio" & intStartIndex
                .Size = New Size(50, 20)
                .DataType = "integer"
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 116 + 123 + 106, intInitStartLocationY + intGapY)
                ' The ratio box is hidden but still added and registered, which keeps every row at
                ' exactly six htbl entries for the Count / 6 arithmetic.
                .Visible = False
            End With

            With txtNoOS
                .Name = "txtNoOS" & intStartIndex
                .Size = New Size(100, 20)
                .DataType = "decimal"
                .DecimalPoint = 6
                .MaxLength = 35
                .FMergeMaxLength = 11
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 116 + 123 + 161, intInitStartLocationY + intGapY)

            End With

            With btnRemove
                .Name = "btnRemove" & intStartIndex
                .Text = "Remove"
                .Size = New Size(75, 23)
                .Location = New System.Drawing.Point(intInitStartLocationX + intGapX + 116 + 123 + 161 + 121, intInitStartLocationY + intGapY)
            End With
            AddHandler btnRemove.Click, AddressOf btnRemove_Click
            ' Moving the start Y down by one gap makes the next added row appear below this one.
            intInitStartLocationY = intInitStartLocationY + intGapY


            With Me.Pn_converR
                .Controls.Add(txtRatio)
                .Controls.Add(dtpFrom)
                .Controls.Add(dtpTo)
                .Controls.Add(txtNoPS)
                .Controls.Add(txtNoOS)
                .Controls.Add(btnRemove)
            End With
            Dim objCol As Collections.Hashtable


            ' objCol refers to the same Hashtable as htbl, so the removals and additions below
            ' change htbl itself.
            objCol = Me.htbl
            ' Removing the names first lets the Add calls succeed even if a key with the same name
            ' is still present; Hashtable.Add throws on a duplicate key, while Remove of a missing
            ' key does nothing.
            objCol.Remove(txtRatio.Name)
            objCol.Remove(dtpFrom.Name)
            objCol.Remove(dtpTo.Name)
            objCol.Remove(txtNoPS.Name)
            objCol.Remove(txtNoOS.Name)
            objCol.Remove(btnRemove.Name)

            objCol.Add(txtRatio.Name, txtRatio)
            objCol.Add(dtpFrom.Name, dtpFrom)
            objCol.Add(dtpTo.Name, dtpTo)
            objCol.Add(txtNoPS.Name, txtNoPS)
            objCol.Add(txtNoOS.Name, txtNoOS)
            objCol.Add(btnRemove.Name, btnRemove)
            objCol = Nothing

            '//DISABLE 
            Me.htbl("dtpTo" & intStartIndex - 1).enabled = False
            ' Together with the To date above, the previous row's share boxes are disabled so that
            ' only the newest row can be edited and its From date stays one day after that To
            ' date.
            Me.htbl("txtNoPS" & intStartIndex - 1).enabled = False
            Me.htbl("txtNoOS" & intStartIndex - 1).enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Returns to the browse tab without clearing anything; fields are reset when the detail tab is
    ''' entered again.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.tcbPreference.SelectTab("tcbBrowse")
    End Sub

    ''' <summary>
    ''' The sub-category list is refreshed on every tab click, and selecting the detail tab at index
    ''' 1 always starts a fresh Add entry.
    ''' </summary>
    Private Sub tcbPreference_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbPreference.Click
        Subcategory()
        If tcbPreference.SelectedIndex = 1 Then
            intMode = EPSLibrary.FormMode.Add
            '//EVERYTIME THAT CLICK TAB PERTAMA CLEAR SEGALA BENDA
            ClearObjects()
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry form to one empty ratio row, the default layout and Add-ready controls.
    ''' </summary>
    Private Sub ClearObjects()
        ' The dynamic rows are removed using the current intStartIndex, so this call has to come
        ' before the index is reset to 1.
        clsCommon.prefLSClearObjectsSub(intStartIndex, Me.Pn_converR)
        intStartIndex = 1
        Dim objCol As Collections.Hashtable

        objCol = Me.htbl
        objCol.Clear()
        ' Only the six designer controls of row 1 are registered again, so htbl.Count / 6 is 1
        ' after a clear.
        objCol.Add(Me.txtRatio1.Name, Me.txtRatio1)
        objCol.Add(Me.dtpFrom1.Name, Me.dtpFrom1)
        objCol.Add(Me.dtpTo1.Name, Me.dtpTo1)
        objCol.Add(Me.txtNoPS1.Name, Me.txtNoPS1)
        objCol.Add(Me.txtNoOS1.Name, Me.txtNoOS1)
        objCol.Add(Me.btnRemove1.Name, Me.btnRemove1)
        objCol = Nothing

        Me.txtRemarks.Text = ""
        Me.txtRatio1.Text = ""
        Me.txtPrice.Text = ""
        Me.txtNoIssue.Text = ""
        Me.txtDividend.Text = 0
        Me.cboSub.Text = ""
        Me.dtpDate.Value = Now.Date
        Me.dtpFrom1.Value = Now.Date
        Me.dtpTo1.Value = Now.Date
        Me.txtNoPS1.Text = ""
        Me.txtNoOS1.Text = ""
        Me.dtpExpiry.Value = Now.Date
        Me.cboRed.SelectedIndex = 0

        ' The stack holds values pushed by btnRemove_Click in edit mode and is emptied so they do
        ' not carry into a new entry.
        Me.stack.Clear()
        decDividend = Nothing
        Me.gbo_Data.Enabled = True
        Me.gbo_Ratio.Enabled = True
        Me.btnRemove1.Visible = False
        Me.txtNoPS1.Enabled = True
        Me.txtNoOS1.Enabled = True
        Me.dtpTo1.Enabled = True
        Me.cboSub.Enabled = True
        Me.dtpDate.Enabled = True
        Me.txtNoIssue.Enabled = True
        Me.cboRed.Enabled = True
        Me.dtpExpiry.Enabled = True
        Me.btnAdd.Visible = True
        ' These values restore the layout that btnNext_Click builds on, so the first added row
        ' again lands at Y 23 + 30 = 53.
        intInitStartLocationX = 0
        intInitStartLocationY = 23
        intGapX = 31
        intGapY = 30
        ' Save is enabled only when the form's save access flag is set.
        If Me.strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            Me.btnSave.Enabled = True
        Else
            Me.btnSave.Enabled = False
        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        clsLibrary.ShowSubMain(Me, 2)
    End Sub

    ''' <summary>
    ''' Deletes the selected preference share after confirmation, but only when no shares have been
    ''' redeemed and no dividend records exist for it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim strDelErrMsg As String
        Dim dt As DataTable
        Dim lngPrefBal As Long
        Dim lngOrdNoSHares As Long
        Dim intPrefID As Integer
        Dim intCount As Integer
        Dim intSubCatID As Integer
        Dim strUpdateQry As String
        Dim strSqlQry As String
        Dim strErrMsg2 As String

        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            'Check IsDataLock
            If EPSLibrary.blnDataLock = True Then
                ' With the data lock on, any row whose issue date is before the lock year cannot
                ' be deleted.
                If CDate(Me.dgvPreference.CurrentRow.Cells("IssueDate").Value) < CDate(EPSLibrary.strDataLockYear) Then
                    strErrMsg2 = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date")
                    MsgBox(strErrMsg2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
            End If
            intPrefID = Me.dgvPreference.CurrentRow.Cells("ID").Value
            dt = EPSLibrary.preferenceSelectDetail(intPrefID, 9)
            ' Reads the first returned row for the balance and the number of shares issued.
            With dt.Rows(0)
                lngPrefBal = .Item("PrefShareBalance")
                lngOrdNoSHares = .Item("NoOfShares")
            End With
            ' A balance equal to the number issued means nothing has been redeemed; any other
            ' value shows the Redeem message instead of deleting.
            If lngPrefBal = lngOrdNoSHares Then
                'checking record ShareDividend for those are exist in system or not
                intCount = EPSLibrary.countDiv("prefShare", intPrefID)
                ' Any dividend record at all, even one, blocks the delete.
                If intCount > 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgShareDDivRecord, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                Else
                    intSubCatID = Me.dgvPreference.CurrentRow.Cells("SubCategoryID").Value
                    ' The first statement on the shared command sets NewCategory to 1 for this
                    ' sub-category under MainCategoryID 2.
                    strUpdateQry = "UPDATE SubCategory SET NewCategory = 1 WHERE MainCategoryID = 2 AND ID = " & intSubCatID
                    Dim objConn As New OleDb.OleDbConnection(db_conn.ConnectDB())
                    Dim objCmd As New OleDb.OleDbCommand(strUpdateQry, objConn)
                    objConn.Open()
                    ' Every statement below runs on this one command inside this transaction, and
                    ' Commit is reached only after the last delete, so an OleDbException at any
                    ' step rolls back the whole set.
                    ITransaction = objCmd.Connection.BeginTransaction
                    objCmd.Transaction = ITransaction
                    Try
                        'To update new category in record SubCategory from Yes to No
                        objCmd.ExecuteNonQuery()
                        'Delete Prefshareratio first
                        strSqlQry = "DELETE FROM PrefShareRatio WHERE PrefShareID = " & intPrefID
                        ' Ratio rows go before the PrefShare row they belong to.
                        objCmd.CommandText = strSqlQry
                        objCmd.ExecuteNonQuery()
                        'Delete prefshare
                        strSqlQry = "DELETE FROM PrefShare WHERE ID = " & intPrefID
                        objCmd.CommandText = strSqlQry
                        objCmd.ExecuteNonQuery()
                        'delete impactofRevised
                        strSqlQry = "DELETE FROM ImpactOfRevise WHERE ShareID = " & intPrefID & " AND MainID = 2"
                        objCmd.CommandText = strSqlQry
                        objCmd.ExecuteNonQuery()
                        'Delete PrefRevisedRatio
                        strSqlQry = "DELETE FROM PrefRevisedRatio WHERE PrefShareID = " & intPrefID
                        objCmd.CommandText = strSqlQry
                        objCmd.ExecuteNonQuery()
                        'Delete sharerevisionPref
                        strSqlQry = "DELETE FROM ShareRevisionPref WHERE PrefSubCatID = " & intSubCatID
                        objCmd.CommandText = strSqlQry
                        objCmd.ExecuteNonQuery()
                        ITransaction.Commit()
                    Catch ex As OleDb.OleDbException
                        MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                        ITransaction.Rollback()
                        ' Leaves after the rollback, so the grid refresh below is skipped on
                        ' failure.
                        Exit Sub
                    Finally
                        ' The connection is closed and the command disposed whether the deletes
                        ' commit or roll back.
                        objConn.Close()
                        objCmd.Dispose()
                    End Try
                End If
                ' The refreshes run only after a successful commit, since the dividend check and
                ' the rollback both leave the method earlier.
                Call refreshDataGridview()
                Call refreshdatagridRatio(intSclick)
                Call Subcategory()
            Else '//CHECKING IF THE REDEEM IS EXIST THEN DISABLE DELETE FUNCTION
                strDelErrMsg = clsErrorMsg.strClsErrorMsgDelSecurities("Redeem")
                MsgBox(strDelErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
        End If
    End Sub

    Private Sub dgvPreference_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPreference.DataBindingComplete
        Call clsLibrary.PreferenceDataGridDataBindingComplete(Me.dgvPreference, True)
    End Sub

    Private Sub dgvPreferenceS_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPreferenceS.DataBindingComplete
        Call clsLibrary.preferenceConversionDataGrid(Me.dgvPreferenceS, False)
    End Sub

    ''' <summary>
    ''' Sets headers, widths and formats for the redemption grid; "N0" shows the share count with
    ''' group separators and no decimals, e.g. 1500000 as 1,500,000 in an English culture.
    ''' </summary>
    Private Sub dgvPrefRed_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPrefRed.DataBindingComplete

        With Me.dgvPrefRed
            '//ACTUAL DATE OF REDEMPTION
            .Columns("TransDate").HeaderText = "Actual Date of Redemption"
            .Columns("TransDate").Width = 142
            .Columns("TransDate").DefaultCellStyle.Format = EPSLibrary.strDateFormat
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '//NO. OF PREF SHARES
            .Columns("NoOfPrefShares").HeaderText = "No. of Pref Shares"
            .Columns("NoOfPrefShares").Width = 140
            .Columns("NoOfPrefShares").DefaultCellStyle.Format = "N0"
            .Columns("NoOfPrefShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With

    End Sub

    ''' <summary>
    ''' Serves the designer Remove button and every runtime one through AddHandler, with sender
    ''' identifying the row to remove.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove1.Click
        Dim iRemoveYesNo As DialogResult
        Dim strRatio() As String
        Dim strRatio2() As String

        ' An OkCancel box returns Ok, whose value 1 equals DialogResult.OK, so the comparison
        ' below works across the two enums.
        iRemoveYesNo = MsgBox(clsYesNo.strClsYesNoRemoveRow, MsgBoxStyle.OkCancel, EPSLibrary.strErrorMsgTitle)
        If iRemoveYesNo = DialogResult.OK Then
            If intMode = EPSLibrary.FormMode.Add Then
                ' The returned strings give the new intStartIndex at index 0 and the new start Y
                ' at index 1, converted implicitly to the numeric fields.
                strRatio = clsCommon.removePrefLSRatioRowRecord(sender, Me.Pn_converR, intStartIndex, htbl, _
                                Me.dtpExpiry.Text, intMode, intInitStartLocationY, "", 0)
                intStartIndex = strRatio(0)
                intInitStartLocationY = strRatio(1)
            Else
                ' Outside Add mode the selected share ID is passed, and a non-empty third string
                ' that comes back is pushed onto the stack.
                strRatio2 = clsCommon.removePrefLSRatioRowRecord(sender, Me.Pn_converR, intStartIndex, htbl, _
                                Me.dtpExpiry.Text, intMode, intInitStartLocationY, _
                                "pref", Me.dgvPreference.CurrentRow.Cells("ID").Value)
                intStartIndex = strRatio2(0)
                intInitStartLocationY = strRatio2(1)
                If strRatio2(2) <> "" Then
                    stack.Push(strRatio2(2))
                End If
            End If

        End If
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Subcategory()
        intMode = EPSLibrary.FormMode.Add
        ClearObjects()
        Me.tcbPreference.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Index 2 fixes the expiry at 31 Dec 2999 and locks it; any other index resets it to today and
    ''' unlocks it, and either way the last ratio row's To date follows the expiry.
    ''' </summary>
    Private Sub cboRed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRed.SelectedIndexChanged
        Dim intRowIndex As Short
        If cboRed.SelectedIndex = 2 Then
            Try
                ' Any failure in this block is swallowed by the Catch below.
                dtpExpiry.Value = New Date(2999, 12, 31)
                dtpExpiry.Enabled = False
                ' The last row is found by count, e.g. 18 entries give 3 and the control dtpTo3.
                intRowIndex = htbl.Count / 6
                Me.htbl("dtpTo" & intRowIndex).value = Me.dtpExpiry.Value
            Catch ex As Exception
                'do nothing. Just to catch the control not found
            End Try
        Else
            Me.dtpExpiry.Text = Date.Today
            Me.dtpExpiry.Enabled = True
            intRowIndex = htbl.Count / 6
            Me.htbl("dtpTo" & intRowIndex).value = Me.dtpExpiry.Value

        End If
    End Sub

    ''' <summary>
    ''' Closing goes through clsLibrary.closeForm rather than closing the form directly.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub


End Class
