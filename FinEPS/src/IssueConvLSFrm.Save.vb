' Saves a convertible loan stock record from the form, either inserting a new one or updating the
' one selected in the grid, depending on intMode. Insert first reads the ordinary shares of types
' 2, 4, 5 and 8 issued on or after the entered date. It then writes the LoanStock row, its ratio
' rows, the SubCategory flag and an ImpactOfRevise row, plus revision rows linking each of those
' shares to each new ratio. Update refuses when revisions already exist for the subcategory.
' Otherwise it updates the loan stock, inserts or updates ratio rows, and deletes the ratio IDs
' waiting on stack. In both modes all writes share one connection and the form-level ITransaction,
' and the grid, tab and form are reloaded only after a commit.
Imports System.Data.OleDb

Partial Public Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intLSID, intRow As Integer
        Dim intNewRatioID As Integer
        Dim strSQL, strSQI As String
        Dim ratio As String
        Dim strMsgErr As String = ""
        Dim strID As String
        Dim strExpr, strArr() As String
        Dim dr, dtblImpact As DataTable
        Dim dtblOrdShare As DataTable
        Dim decFaceValue, decBalance As Decimal

        If intMode = EPSLibrary.FormMode.md_Insert Then

            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If btnSaveValidation() = False Then
                    Exit Sub
                End If

                ' Dates are embedded as #...# literals taken from the picker text. The row count
                ' of this table decides whether new ratio IDs are collected and whether revision
                ' rows are written.
                Dim strImpactExpr As String = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"
                dtblImpact = clsLibrary.dtblMain(strImpactExpr)
                dtblOrdShare = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)

                ' TypeOfShareID is fixed at 11, and LoanStockBalance starts equal to the face
                ' value. Only Remarks is sent as a positional parameter; the other values are
                ' concatenated into the text.
                strSQL = "INSERT INTO LoanStock(IssueDate, SubCategoryID, TypeOfShareID, FaceValue, ExpiryDate, LoanStockBalance, Redeemable, Remarks, Interest)" & _
                         "VALUES(#" & dtpDate.Text & "#, " & cboSub.SelectedValue & _
                         ", 11, " & "" & CDec(txtFacevalue.Text) & _
                         ", #" & dtpExpiry.Text & "#, " & CDec(txtFacevalue.Text) & ", "


                ' Yes on the redeemable combo is stored as 1 and No as 0.
                If cboRed.SelectedItem = "Yes" Then
                    strSQL = strSQL & "1, "
                ElseIf cboRed.SelectedItem = "No" Then
                    strSQL = strSQL & "0, "
                End If

                ' The single ? is filled by the Remarks parameter added below, because OleDb binds
                ' parameters by position.
                strSQL = strSQL & "?, " & CDec(txtInterest.Text) & ")"

                Dim dbCon = New OleDbConnection(db_conn.ConnectDB())
                Dim dbCmd As OleDbCommand = New OleDbCommand(strSQL, dbCon)
                dbCon.Open()
                ' ITransaction is a form field, so the Catch block can roll back the same
                ' transaction that every command below runs in.
                ITransaction = dbCmd.Connection.BeginTransaction
                dbCmd.Transaction = ITransaction
                dbCmd.Parameters.AddWithValue("?", txtRemarks.Text)
                Try

                    dbCmd.ExecuteScalar()
                    ' Parameters are cleared so the later statements, which have no placeholders,
                    ' do not carry the Remarks value.
                    dbCmd.Parameters.Clear()

                    ' @@IDENTITY on this same connection returns the key of the LoanStock insert
                    ' just run. It must be read before any other insert replaces it.
                    strSQI = "SELECT @@IDENTITY"
                    dbCmd.CommandText = strSQI
                    intLSID = dbCmd.ExecuteScalar()
                    strID = ""

                    ' Ratio rows are numbered from 1 to intStartIndex, and their controls are
                    ' found in htbl by name plus row number. For example, row 2 reads dtpFrom2,
                    ' dtpTo2, txtNoPS2 and txtNoOS2.
                    For intRow = 1 To intStartIndex

                        strSQL = "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo)" & _
                                        "Values(" & intLSID & ",#" & htbl("dtpFrom" & intRow).text & "#, " & _
                                        "#" & htbl("dtpTo" & intRow).text & "#, " & _
                                        "" & CDec(htbl("txtNoPS" & intRow).text) & ", " & _
                                        CDec(htbl("txtNoOS" & intRow).text) & ")"

                        ' The new ratio IDs are only needed when impacted shares exist, so only
                        ' then is each key read back.
                        If dtblImpact.Rows.Count = 0 Then
                            dbCmd.CommandText = strSQL
                            dbCmd.ExecuteNonQuery()
                        Else
                            dbCmd.CommandText = strSQL
                            dbCmd.ExecuteScalar()
                            strSQI = "SELECT @@IDENTITY"
                            dbCmd.CommandText = strSQI
                            intNewRatioID = dbCmd.ExecuteScalar()
                            ' The IDs are appended in row order with a trailing comma; for
                            ' example, keys 41 and 42 give "41,42,".
                            strID = strID & intNewRatioID & ","
                        End If

                    Next

                    strSQL = "UPDATE SubCategory SET NewCategory = 0 WHERE ID = " & cboSub.SelectedValue
                    dbCmd.CommandText = strSQL
                    dbCmd.ExecuteNonQuery()

                    ' The impact row uses the new loan stock key with MainID 3 and ShareImpact 0.
                    ' The update path finds this row again by ShareID and MainID = 3.
                    strSQL = "INSERT INTO ImpactOfRevise(ShareID, MainID, SubID, IssueDate, ShareImpact)" & _
                            "Values(" & intLSID & ", 3, " & cboSub.SelectedValue & _
                            ", #" & dtpDate.Text & "#, 0)"
                    dbCmd.CommandText = strSQL
                    dbCmd.ExecuteNonQuery()

                    dr = dtblImpact

                    If dr.Rows.Count > 0 Then

                        ' The trailing comma is dropped before splitting, so "41,42," becomes the
                        ' array {"41","42"}.
                        strID = strID.Remove(strID.Length - 1, 1)
                        strArr = Split(Trim(strID), ",")

                        For intRow = 0 To dr.Rows.Count - 1


                            ' One ShareRevisonLS row is written per impacted share, with LSFrom
                            ' and LSTo both 1 and the share's TypeOfShareID stored as text.
                            strSQL = "INSERT INTO ShareRevisonLS(OrdShareID, LSSubCatID, LSFrom, LSTo, RevisionType)" & _
                                     "VALUES(" & dr.Rows(intRow).Item("ID") & ", " & cboSub.SelectedValue & ", 1, 1, " & _
                                     "'" & dr.Rows(intRow).Item("TypeOfShareID") & "')"

                            dbCmd.CommandText = strSQL
                            dbCmd.ExecuteNonQuery()

                            ' Array index i matches ratio row i + 1 because the IDs were collected
                            ' in row order. PreviousConvTo and RevisedTo both come from txtNoOS,
                            ' and RevisedFrom comes from txtNoPS. For example, 2 impacted shares
                            ' with 3 ratios give 6 rows.
                            For intArray As Integer = 0 To strArr.Length - 1

                                strSQL = "INSERT INTO LoanStockRevisedRatio(LoanStockID, LoanStockRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                "VALUES(" & intLSID & ", " & "" & strArr(intArray) & ", " & dr.Rows(intRow).Item("ID") & ", " & _
                                CDec(htbl("txtNoOS" & intArray + 1).text) & ", " & _
                                "" & CDec(htbl("txtNoPS" & intArray + 1).text) & ", " & _
                                CDec(htbl("txtNoOS" & intArray + 1).text) & ", " & "'" & dr.Rows(intRow).Item("TypeOfShareID") & "')"

                                dbCmd.CommandText = strSQL
                                dbCmd.ExecuteNonQuery()


                            Next


                        Next

                    End If


                    dr = Nothing

                    If dtblImpact.Rows.Count > 0 Then

                        ' The message is built from the table returned by CountRevised and shown
                        ' before the commit, so the transaction stays open while the dialog is up.
                        strExpr = clsErrorMsg.errorMsgNonRevised(dtblOrdShare)

                        MsgBox(strExpr, vbInformation, EPSLibrary.strErrorMsgTitle)

                    End If

                    ' The commit comes only after every statement has succeeded, so a partial save
                    ' is never kept.
                    ITransaction.Commit()
                    tcbLS.SelectTab("tcbBrowse")

                Catch eb As System.Data.OleDb.OleDbException
                    MsgBox(eb.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    dbCmd.Dispose()
                    dbCon.Close()
                End Try

                ' Reloading the grid, switching tabs and rerunning the load handler resets the
                ' form for the next entry.
                Call RefreshDataGrid()
                Call tcbLS_Click(Nothing, Nothing)
                Call IssueConvLSFrm_Load(Nothing, Nothing)

            End If

        ElseIf intMode = EPSLibrary.FormMode.md_Update Then
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                If btnSaveValidation() = False Then
                    Exit Sub
                End If

                ' This counts revision rows for this subcategory on qualifying shares dated on or
                ' after the entered date. Any count above zero blocks the edit before anything is
                ' written.
                strExpr = "SELECT COUNT(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID " & _
                            "WHERE TypeOfShareID IN(2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "# AND LSSubCatID = " & cboSub.SelectedValue

                Dim intCnt As Integer = clsLibrary.SelectInt32FromDB(strExpr)
                If intCnt > 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgRevisedNotAllowEdit, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If

                ' The record being edited is identified by the ID cell of the grid's current row.
                intLSID = dgvLoanStock.CurrentRow.Cells("ID").Value
                ' The stored face value and balance are read first so that the balance rule below
                ' can compare them. If no row comes back, both stay 0 and count as equal.
                dr = EPSLibrary.loanStockSelectDetail(intLSID)
                If dr.Rows.Count > 0 Then
                    decFaceValue = dr.Rows(0).Item("FaceValue")
                    decBalance = dr.Rows(0).Item("LoanStockBalance")
                End If
                dr = Nothing

                strSQL = "UPDATE LoanStock SET IssueDate = #" & dtpDate.Text & "#, " & _
                 "SubCategoryID = " & cboSub.SelectedValue & ", " & _
                 "TypeOfShareID = 11, FaceValue = " & CDec(txtFacevalue.Text) & ", " & _
                 "ExpiryDate = #" & dtpExpiry.Text & "#, "

                ' A balance still equal to the face value follows the new face value; otherwise
                ' the stored balance is kept. For example, face 1000 and balance 1000 with new
                ' face 1200 gives balance 1200, while a balance of 800 stays 800.
                If decFaceValue = decBalance Then
                    strSQL = strSQL & "LoanStockBalance = " & CDec(txtFacevalue.Text) & ", "
                Else
                    strSQL = strSQL & "LoanStockBalance = " & decBalance & ", "
                End If

                If cboRed.SelectedItem = "Yes" Then
                    strSQL = strSQL & "Redeemable = 1, "
                Else
                    ' Unlike the insert path, any value other than Yes is stored as 0.
                    strSQL = strSQL & "Redeemable = 0, "
                End If
                strSQL = strSQL & "Remarks = ?, Interest = " & CDec(txtInterest.Text) & _
                         " WHERE ID = " & intLSID


                Dim dbCon = New OleDbConnection(db_conn.ConnectDB())
                Dim dbCmd As OleDbCommand = New OleDbCommand(strSQL, dbCon)
                dbCon.Open()
                ITransaction = dbCmd.Connection.BeginTransaction
                dbCmd.Transaction = ITransaction
                dbCmd.Parameters.AddWithValue("?", txtRemarks.Text)

                Try

                    dbCmd.ExecuteNonQuery()
                    dbCmd.Parameters.Clear()

                    For intRow = 1 To intStartIndex
                        ' An empty txtRatio marks a ratio row added in the form. Otherwise it
                        ' holds the existing LoanStockRatio ID, which is bound to the WHERE
                        ' placeholder.
                        If htbl("txtRatio" & intRow).text = "" Then

                            ratio = "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo)" & _
                            "VALUES(" & intLSID & ", #" & htbl("dtpFrom" & intRow).text & "#, " & _
                            "#" & htbl("dtpTo" & intRow).text & "#, " & _
                            CDec(htbl("txtNoPS" & intRow).text) & ", " & _
                            "" & CDec(htbl("txtNoOS" & intRow).text) & " )"

                        Else
                            ratio = "UPDATE LoanStockRatio SET " & _
                            "LoanStockID=" & intLSID & ", " & _
                            "ConvStartDate = #" & htbl("dtpFrom" & intRow).text & "#, " & _
                            "ConvEndDate = #" & htbl("dtpTo" & intRow).text & "#, " & _
                            "ConvFrom = " & "" & CDec(htbl("txtNoPS" & intRow).text) & ", " & _
                            "ConvTo = " & CDec(htbl("txtNoOS" & intRow).text) & _
                            " WHERE ID = ?"
                            dbCmd.Parameters.AddWithValue("?", htbl("txtRatio" & intRow).Text)

                        End If

                        dbCmd.CommandText = ratio
                        dbCmd.ExecuteNonQuery()
                        ' Parameters are cleared after each row so the next row's ID binds alone
                        ' to its placeholder.
                        dbCmd.Parameters.Clear()
                    Next

                    ' Every ID on stack is popped and its ratio row deleted inside the same
                    ' transaction, which leaves the stack empty.
                    While stack.Count > 0
                        intRatioID = stack.Pop()
                        strSQI = "DELETE from LoanStockRatio WHERE ID=" & intRatioID
                        dbCmd.CommandText = strSQI
                        dbCmd.ExecuteNonQuery()
                    End While

                    ' This keeps the ImpactOfRevise issue date in line with the loan stock's new
                    ' issue date.
                    strSQL = "UPDATE ImpactOfRevise SET IssueDate = #" & dtpDate.Text & "# WHERE ShareID = " & intLSID & " AND MainID = 3"
                    dbCmd.CommandText = strSQL
                    dbCmd.ExecuteNonQuery()

                    ITransaction.Commit()
                    tcbLS.SelectTab("tcbBrowse")

                Catch eb As System.Data.OleDb.OleDbException
                    MsgBox(eb.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    ' The Finally block closes the connection whether the commit succeeded or the
                    ' exception was rethrown.
                    dbCon.Close()
                    dbCmd.Dispose()
                End Try

                Call RefreshDataGrid()
                Call tcbLS_Click(Nothing, Nothing)
                Call IssueConvLSFrm_Load(Nothing, Nothing)
            End If

        End If

    End Sub


End Class
