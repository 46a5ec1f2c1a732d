' Saves a preference share from this form. In Add mode it inserts the share and its conversion
' ratio rows, and when ordinary shares exist from the same date onward it also inserts revision
' rows against them. In Edit mode it updates the share and its ratios and deletes ratio rows
' queued on stack. Both branches build SQL from the form's controls, bind only Remarks as a
' parameter, and run every statement in one OleDb transaction held in ITransaction. After a commit
' the form switches to the browse tab and reloads. The ratio controls are read from htbl by name
' plus a 1-based index up to intStartIndex.
Imports System.Data.OleDb
Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' intMode picks the branch. If it is in neither mode, the click does nothing.
        If intMode = EPSLibrary.FormMode.Add Then

            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then

                ' Validation runs only after the user confirms, and a failed check exits before
                ' anything is read or written.
                If btnSaveValidation() = False Then Exit Sub '------Put Validations Here
                Dim intShareID As Integer

                Dim strSQL As String
                Dim strFROM As String
                Dim strRemarks As String
                Dim strInitialInsertRatio As String
                Dim strID As String
                Dim strDB As String
                Dim OleDbCommand As OleDb.OleDbCommand
                Dim OleDbConnection As OleDb.OleDbConnection
                ' These are the ordinary shares of types 2, 4, 5 and 8 issued on or after the new
                ' share's date. Their row count decides whether ratio IDs are collected and
                ' revision rows are written below.
                strSQL = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"

                Dim dtbShare As DataTable = clsLibrary.dtblMain(strSQL)

                ' This count is taken before the transaction starts. It is used only to build the
                ' message shown after the revision rows are inserted.
                Dim dtbCountRevised As DataTable = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)


                strRemarks = txtRemarks.Text
                ' TypeOfShareID is fixed at 9. PrefShareBalance starts equal to NoOfShares, so
                ' issuing 1000 shares gives a balance of 1000.
                strFROM = "INSERT INTO PrefShare(IssueDate, NoOfShares, IssuePrice, ExpiryDate, SubCategoryID, TypeOfShareID, PrefShareBalance, Redeemable, Remarks, Dividend)" & _
                         "Values(#" & dtpDate.Text & "#, " & CDbl(txtNoIssue.Text) & ", " & CDec(txtPrice.Text) & ", " & "#" & dtpExpiry.Text & "# ," & cboSub.SelectedValue & ", 9, " & CDbl(txtNoIssue.Text) & ", "
                ' Redeemable is written as 1 or 0 from the combo text.
                If cboRed.SelectedItem = "Yes" Then
                    strFROM &= "1, "
                ElseIf cboRed.SelectedItem = "No" Then
                    strFROM &= "0, "
                End If

                ' The ? is the only placeholder in the statement. OleDb binds by position, so the
                ' Remarks value fills it whatever name it is given.
                strFROM &= "?, " & CDec(txtDividend.Text) & ") "

                OleDbConnection = New OleDb.OleDbConnection(db_conn.ConnectDB)
                OleDbCommand = New OleDb.OleDbCommand(strFROM, OleDbConnection)
                OleDbCommand.Parameters.AddWithValue("@Remarks", strRemarks)
                OleDbConnection.Open()

                ' ITransaction is shared by both branches. Every statement runs through this one
                ' command, so all inserts commit or roll back together.
                ITransaction = OleDbCommand.Connection.BeginTransaction()
                OleDbCommand.Transaction = ITransaction

                Try
                    OleDbCommand.ExecuteScalar()
                    ' The statements that follow contain no placeholder, so the Remarks parameter
                    ' is removed before the command is reused.
                    OleDbCommand.Parameters.Clear()
                    ' @@IDENTITY on this same open connection returns the ID just generated by the
                    ' PrefShare insert. It must be read before any other insert runs.
                    strFROM = "SELECT @@IDENTITY"
                    OleDbCommand.CommandText = strFROM
                    intShareID = OleDbCommand.ExecuteScalar()

                    ' strID collects the new ratio IDs in control order, for example "15,16,". It
                    ' is filled only when dtbShare has rows.
                    strID = ""
                    For intI As Integer = 1 To intStartIndex

                        strInitialInsertRatio = "Insert into PrefShareRatio(" & _
                                 "PrefShareID, ConvStartDate, ConvEndDate, ConvRateFrom, ConvRateTo" & _
                                 ")Values(" & intShareID & ",#" & htbl("dtpFrom" & intI).text & "#, #" & htbl("dtpTo" & intI).text & "#, " & CInt(htbl("txtNoPS" & intI).text) & ", " & CDec(htbl("txtNoOS" & intI).text) & " )"

                        ' With no affected ordinary shares the ratio IDs are not needed, so the
                        ' identity query is skipped.
                        If dtbShare.Rows.Count = 0 Then
                            OleDbCommand.CommandText = strInitialInsertRatio
                            OleDbCommand.ExecuteNonQuery() '--Must have is outside is convention Insert Different table when arise.
                        Else
                            OleDbCommand.CommandText = strInitialInsertRatio
                            OleDbCommand.ExecuteScalar()
                            strSQL = "SELECT @@IDENTITY"
                            OleDbCommand.CommandText = strSQL
                            Dim intPrefRatioID As Integer
                            intPrefRatioID = OleDbCommand.ExecuteScalar()
                            strID = strID & intPrefRatioID & ","
                        End If
                    Next

                    ' Clears the NewCategory flag on the chosen subcategory once a share uses it.
                    strDB = "UPDATE SubCategory SET NewCategory =0 WHERE ID=" & cboSub.SelectedValue
                    OleDbCommand.CommandText = strDB
                    OleDbCommand.ExecuteNonQuery()

                    ' Records the new share under MainID 2 with a zero ShareImpact.
                    strSQL = "INSERT INTO ImpactOfRevise(ShareID, MainID, SubID, IssueDate, ShareImpact)" & _
                            "Values(" & intShareID & ", 2, " & cboSub.SelectedValue & ", #" & dtpDate.Text & "#, 0)"
                    OleDbCommand.CommandText = strSQL
                    OleDbCommand.ExecuteNonQuery()

                    With dtbShare


                        If .Rows.Count > 0 Then

                            ' Drops the trailing comma so that "15,16," splits into {"15","16"}.
                            strID = strID.Remove(strID.Length - 1, 1) '-- deletes the last index comma
                            Dim ArrID() As String = Split(Trim(strID), ",")

                            ' Each affected ordinary share gets one ShareRevisionPref row with
                            ' from and to set to 1. Its RevisionType is that share's
                            ' TypeOfShareID.
                            For i As Integer = 0 To dtbShare.Rows.Count - 1
                                strSQL = "INSERT INTO ShareRevisionPref(OrdShareID, PrefSubCatID, PrefShareFrom, PrefShareTo, RevisionType)" & _
                                        "VALUES(" & dtbShare.Rows(i)("ID") & ", " & cboSub.SelectedValue & ", " & "1, 1, '" & dtbShare.Rows(i)("TypeOfShareID") & "')"
                                OleDbCommand.CommandText = strSQL
                                OleDbCommand.ExecuteNonQuery()


                                ' ArrID(j) was produced by control index j+1, so each ID pairs
                                ' with its own txtNoPS and txtNoOS. RevisedTo and PreviousConvTo
                                ' both start as the entered ConvRateTo.
                                For j As Integer = 0 To ArrID.Length - 1

                                    strSQL = "INSERT INTO PrefRevisedRatio(PrefShareID, PrefShareRatioID, OrdinaryShareID, RevisedFrom, RevisedTo, PreviousConvTo, RevisionType)" & _
                                        "VALUES(" & intShareID & ", " & ArrID(j) & ", " & dtbShare.Rows(i)("ID") & ", " & CInt(htbl("txtNoPS" & j + 1).text) & ", " & "" & CDec(htbl("txtNoOS" & j + 1).text) & ", " & CDec(htbl("txtNoOS" & j + 1).text) & ", " & "'" & dtbShare.Rows(i)("TypeOfShareID") & "')"
                                    OleDbCommand.CommandText = strSQL
                                    OleDbCommand.ExecuteNonQuery()


                                Next
                            Next
                        End If

                    End With

                    ' The message appears before Commit, so the transaction stays open until the
                    ' user dismisses it.
                    If dtbShare.Rows.Count > 0 Then
                        Dim Msg As String
                        Msg = clsErrorMsg.errorMsgNonRevised(dtbCountRevised)
                        MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                    End If
                    ' The tab switch happens only after a successful commit.
                    ITransaction.Commit()
                    tcbPreference.SelectTab("tcbBrowse")

                Catch OleDbException As OleDb.OleDbException

                    ' Everything since BeginTransaction is rolled back. The rethrow then skips the
                    ' reload calls after the Try block.
                    MsgBox(OleDbException.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    ' Runs on success and on failure, so the connection is closed either way.
                    OleDbCommand.Dispose()
                    OleDbConnection.Close()

                End Try

                ' These reload calls run only when the Try block finished without an exception.
                tcbPreference_Click(Nothing, Nothing)
                refreshDataGridview()
                PrefFullMarketPriceFrm_Load(Nothing, Nothing)
            End If

        ElseIf intMode = EPSLibrary.FormMode.Edit Then

            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then

                If btnSaveValidation() = False Then Exit Sub '------Put Validations Here

                Dim strFROM As String
                Dim strRemarks As String
                Dim strInitialInsertRatio As String
                Dim strCurrent As String
                Dim strDeleteRatio As String
                Dim OleDbCommand As OleDb.OleDbCommand
                Dim OleDbConnection As OleDb.OleDbConnection

                ' Counts revision links between this subcategory and ordinary shares issued on or
                ' after the date. Any link blocks the edit before anything is written.
                strCurrent = "SELECT COUNT(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionPref ON OrdShare.ID = ShareRevisionPref.OrdShareID WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "# AND PrefSubCatID = " & cboSub.SelectedValue
                Dim intCurrentImpact As Integer = clsLibrary.SelectInt32FromDB(strCurrent)

                If intCurrentImpact > 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgRevisedNotAllowEdit, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If


                Dim intSelectedID As Integer


                Dim lonOldNoShare As Long
                Dim lonBalShare As Long
                ' The row to update is the grid's current row, not a value held on the form.
                intSelectedID = dgvPreference.CurrentRow.Cells("ID").Value

                ' If no detail row comes back, both values stay 0. They then compare equal, so the
                ' balance is reset to the new share count.
                Dim dtbPreference As DataTable = preferenceSelectDetail(intSelectedID, 9)
                With dtbPreference

                    If .Rows.Count > 0 Then

                        lonOldNoShare = .Rows(0).Item("NoOfShares") ' store old value
                        lonBalShare = .Rows(0).Item("PrefShareBalance") ' Store Balance Value

                    End If

                End With

                strRemarks = txtRemarks.Text
                strFROM = "UPDATE PrefShare SET " & _
                          "IssueDate = #" & dtpDate.Text & "#, " & _
                          "NoOfShares = " & CDbl(txtNoIssue.Text) & ", " & _
                          "IssuePrice = " & CDec(txtPrice.Text) & ", " & _
                          "ExpiryDate= #" & CDate(dtpExpiry.Text) & "# , " & _
                          "SubCategoryID = " & cboSub.SelectedValue & ", " & _
                          "TypeOfShareID = 9, "


                ' An untouched balance follows the new count, so old 1000, balance 1000 and new
                ' 1200 gives 1200. A balance that has moved is kept, so old 1000 and balance 600
                ' keeps 600.
                If lonOldNoShare = lonBalShare Then
                    strFROM &= "PrefShareBalance = " & CDbl(txtNoIssue.Text) & ", "
                Else
                    strFROM &= "PrefShareBalance = " & lonBalShare & ", " '---will take actual bal if not fully revised
                End If

                If cboRed.SelectedItem = "Yes" Then
                    strFROM &= "Redeemable = 1, "
                ElseIf cboRed.SelectedItem = "No" Then
                    strFROM &= "Redeemable = 0, "
                End If

                ' As in Add mode, the ? takes the Remarks parameter by position.
                strFROM &= "Remarks = ?, " & "Dividend = " & CDec(txtDividend.Text) & " WHERE ID = " & intSelectedID
                OleDbConnection = New OleDb.OleDbConnection(db_conn.ConnectDB)
                OleDbCommand = New OleDb.OleDbCommand(strFROM, OleDbConnection)
                OleDbCommand.Parameters.AddWithValue("@Remarks", strRemarks)
                OleDbConnection.Open()

                ITransaction = OleDbCommand.Connection.BeginTransaction()
                OleDbCommand.Transaction = ITransaction

                Try
                    OleDbCommand.ExecuteNonQuery() '--update Share 
                    OleDbCommand.Parameters.Clear()

                    For intI As Integer = 1 To intStartIndex

                        ' An empty txtRatio marks a ratio row not yet stored, so it is inserted.
                        ' Otherwise the stored row with that ID is updated.
                        If htbl("txtRatio" & intI).text = "" Then
                            strInitialInsertRatio = "INSERT INTO PrefShareRatio(" & _
                                "PrefShareID, ConvStartDate, ConvEndDate, ConvRateFrom, ConvRateTo" & _
                                ")VALUES(" & intSelectedID & ", #" & htbl("dtpFrom" & intI).text & "#, " & "#" & htbl("dtpTo" & intI).text & "#, " & CInt(htbl("txtNoPS" & intI).text) & ", " & "" & CDec(htbl("txtNoOS" & intI).text) & " )"

                        Else

                            strInitialInsertRatio = "UPDATE PrefShareRatio SET PrefShareID=" & intSelectedID & " , ConvStartDate = #" & htbl("dtpFrom" & intI).text & "#, " & "ConvEndDate = #" & htbl("dtpTo" & intI).text & "#, ConvRateFrom = " & CInt(htbl("txtNoPS" & intI).text) & ", " & "ConvRateTo = " & CDec(htbl("txtNoOS" & intI).text) & " WHERE ID = " & CInt(htbl("txtRatio" & intI).text)

                        End If
                        OleDbCommand.CommandText = strInitialInsertRatio
                        OleDbCommand.ExecuteNonQuery() '---update pref ratio

                    Next

                    ' The stack drains in last-in-first-out order, and each popped ID is deleted.
                    ' After a rollback, only IDs already popped are gone from the stack.
                    Do While stack.Count > 0

                        ReadDeleteRatioID = stack.Pop()
                        strDeleteRatio = "DELETE from PrefShareRatio WHERE ID=" & ReadDeleteRatioID
                        OleDbCommand.CommandText = strDeleteRatio
                        OleDbCommand.ExecuteNonQuery()

                    Loop
                    ' Keeps the ImpactOfRevise row's IssueDate in step with the edited share. The
                    ' MainID 2 filter matches the value written on insert.
                    strFROM = "UPDATE ImpactOfRevise SET IssueDate = #" & dtpDate.Text & "# WHERE ShareID = " & intSelectedID & " AND MainID = 2"
                    OleDbCommand.CommandText = strFROM
                    OleDbCommand.ExecuteNonQuery()

                    ITransaction.Commit()
                    tcbPreference.SelectTab("tcbBrowse")
                Catch OleDbException As OleDb.OleDbException
                    MsgBox(OleDbException.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    ' The connection is closed in both outcomes before the command is disposed.
                    OleDbConnection.Close()
                    OleDbCommand.Dispose()
                End Try

                ' As in Add mode, the reload runs only after a successful commit.
                tcbPreference_Click(Nothing, Nothing)
                refreshDataGridview()
                PrefFullMarketPriceFrm_Load(Nothing, Nothing)
            End If

        End If
    End Sub

End Class
