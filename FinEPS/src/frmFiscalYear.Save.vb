Imports LorviRix
Imports System.Data.OleDb

Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

#Region "Save"
    ''' <summary>
    ''' Saves the fiscal year on screen, branching on the form's Tag: 0 inserts a new year with all
    ''' its quarters and months in one transaction, 1 updates the selected year through one of three
    ''' helper routines. Each branch asks for confirmation first and stops at the first failed check
    ''' with a message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '-------Add------------
        If Me.Tag = 0 Then
            ' Any answer other than Yes leaves the data untouched and the method ends without a
            ' message.
            If MsgBox(clsYesNo.strClsYesNoFinancialYear, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = vbYes Then
                If btnValidation(EPSLibrary.FormMode.md_Insert) = False Then Exit Sub
                ' The quarter grid must hold at least one row, because the year, quarter and month
                ' rows are only written together.
                If dgQuarter.Rows.Count <= 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSNoQuarAndMonth, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
                ' Index of the last quarter row in the grid. The check below compares the year end
                ' against that row only, so the last quarter must end on or after the fiscal year
                ' end date.
                Dim QCnt As Integer = dgQuarter.Rows.Count - 1
                If CDate(cboEndDate.Text) > CDate(dgQuarter.Rows(QCnt).Cells("QEndDate").Value) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSLastQuarSameFED, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If

                ' Inclusive day count: a start and end 30 days apart give 30 + 1 = 31, and a
                ' one-day year gives 0 + 1 = 1.
                Dim intDuration As Integer = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value) + 1
                ' Both text values go through checkStrSign because they are placed between single
                ' quotes in the SQL string below.
                Dim strYear As String = clsLibrary.checkStrSign(txtFiscalYear.Text)
                Dim strDesc As String = clsLibrary.checkStrSign(txtDesc.Text)

                '-------Insert Fiscal Year-------
                Dim strSQL As String = "Insert into PeriodYear(FiscalYear, TaxRate, ReportDate, Description, " & _
                                       "StartDate, EndDate,NoOfDays)" & _
                                       "Values('" & strYear & "', " & CDec(txtTaxRate.Text) & ", #" & _
                                       cboReportDate.Text & "#, '" & strDesc & "', #" & _
                                       cboStartDate.Text & "#, #" & cboEndDate.Text & "#, " & intDuration & ")"

                ' One connection and one command object are reused for every statement of the
                ' insert, so all of them run inside the same transaction.
                Dim cnFiscalYear As New OleDbConnection(db_conn.ConnectDB())
                Dim cmFiscalYear As New OleDbCommand(strSQL, cnFiscalYear)
                Dim intFiscalYearID As Integer

                '--------Insert Fiscal Quarter, Fiscal Month--------
                cnFiscalYear.Open()

                ' ITransaction is a form-level field shared with the update routine. The command
                ' must carry it, because OleDb refuses to run a command without it on a connection
                ' with a pending transaction.
                ITransaction = cmFiscalYear.Connection.BeginTransaction()
                cmFiscalYear.Transaction = ITransaction

                Try
                    cmFiscalYear.ExecuteNonQuery()
                    ' @@IDENTITY is read on the same connection right after the insert. It gives
                    ' the autonumber ID of the new PeriodYear row, which becomes the YearID of
                    ' every quarter and month.
                    strSQL = "SELECT @@IDENTITY"
                    cmFiscalYear.CommandText = strSQL
                    intFiscalYearID = cmFiscalYear.ExecuteScalar()

                    '------------Insert Fiscal Quarter-------------
                    For QUCnt As Integer = 0 To dtFiscalQuater.Rows.Count - 1
                        ' Quarters are written from the dtFiscalQuater table, not from the
                        ' dgQuarter grid checked above. Dates are formatted with the month as text
                        ' inside # delimiters so day and month cannot be read the other way round.
                        With dtFiscalQuater
                            strSQL = "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, " & _
                                     "NoOfDays, ReportDate)" & _
                                     "Values(?, " & intFiscalYearID & ", " & _
                                     "#" & Format(CDate(.Rows(QUCnt).Item("QStartDate")), "dd MMM yyyy") & "#, #" & _
                                     Format(CDate(.Rows(QUCnt).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                                     "" & .Rows(QUCnt).Item("QDays") & ", #" & _
                                     Format(CDate(.Rows(QUCnt).Item("QReportDate")), "dd MMM yyyy") & "#)"
                        End With

                        cmFiscalYear.CommandText = strSQL
                        ' The description goes in as the one positional ? parameter. Clearing
                        ' first stops a value left from the previous row being sent as well.
                        cmFiscalYear.Parameters.Clear()
                        cmFiscalYear.Parameters.AddWithValue("?", dtFiscalQuater.Rows(QUCnt).Item("QDesc").ToString())
                        cmFiscalYear.ExecuteNonQuery()
                        ' Cleared again so the identity query below runs with no parameter
                        ' attached.
                        cmFiscalYear.Parameters.Clear()
                        strSQL = "SELECT @@IDENTITY"
                        cmFiscalYear.CommandText = strSQL
                        ' Database ID of the quarter just inserted. Months of this quarter are
                        ' linked to it rather than to the in-memory QID.
                        Dim intFiscalQuaterID As Integer = cmFiscalYear.ExecuteScalar()

                        '---------Insert Fiscal Month---------
                        For MUCnt As Integer = 0 To dtFiscalMonth.Rows.Count - 1
                            ' Every month row is scanned for each quarter, and only those whose
                            ' MQuarterId equals the quarter's QID are inserted; for example, 4
                            ' quarters and 12 months make 48 comparisons and 12 inserts.
                            If dtFiscalMonth.Rows(MUCnt).Item("MQuarterId") = dtFiscalQuater.Rows(QUCnt).Item("QID") Then
                                With dtFiscalMonth
                                    strSQL = "INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, " & _
                                             "EndDate, NoOfDays)" & _
                                             "Values(?, " & intFiscalYearID & ", " & _
                                             "" & intFiscalQuaterID & ", #" & Format(CDate(.Rows(MUCnt).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                             "#" & Format(CDate(.Rows(MUCnt).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                             .Rows(MUCnt).Item("MDays") & ")"
                                End With

                                cmFiscalYear.CommandText = strSQL
                                cmFiscalYear.Parameters.Clear()
                                cmFiscalYear.Parameters.AddWithValue("?", dtFiscalMonth.Rows(MUCnt).Item("MDesc").ToString())
                                cmFiscalYear.ExecuteNonQuery()
                                cmFiscalYear.Parameters.Clear()
                            End If
                        Next
                    Next

                    ' Commit runs only after every year, quarter and month insert has succeeded.
                    ' The flag reset and tab switch that follow mark the form as saved.
                    ITransaction.Commit()
                    blnChange = False
                    tbcFiscal.SelectTab("Browse")
                Catch ex As OleDbException
                    ' On a database error the whole insert is rolled back and the exception is
                    ' rethrown, so the grid refresh below is skipped.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    ' Runs on success and failure alike, releasing the command and closing the
                    ' connection.
                    cmFiscalYear.Dispose()
                    cnFiscalYear.Close()
                End Try

                ' On the first save, while blnNotLoad is False, the flag is set and RefreshDG is
                ' called twice; later saves call it once.
                If blnNotLoad = False Then
                    blnNotLoad = True
                    RefreshDG()
                    RefreshDG()
                Else
                    RefreshDG()
                End If
                '--End---
            End If

            '--------Edit-----------
        ElseIf Me.Tag = 1 Then
            ' Edit mode repeats the insert checks, validating with md_Update instead.
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = vbYes Then
                If btnValidation(EPSLibrary.FormMode.md_Update) = False Then Exit Sub
                If dgQuarter.Rows.Count <= 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSNoQuarAndMonth, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
                Dim QCnt As Integer = dgQuarter.Rows.Count - 1
                If CDate(cboEndDate.Text) > CDate(dgQuarter.Rows(QCnt).Cells("QEndDate").Value) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSLastQuarSameFED, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If

                Dim strYear As String = clsLibrary.checkStrSign(txtFiscalYear.Text)
                Dim strDesc As String = clsLibrary.checkStrSign(txtDesc.Text)

                ' blnUpdateQuarter chooses whether quarters and months are rewritten. When it is
                ' set, the selected row's position picks the routine: the last row of dgvFiscal
                ' goes to the latest-year variant and any other row to the not-latest variant,
                ' both given the first cell as the year ID.
                If blnUpdateQuarter = True Then
                    If dgvFiscal.CurrentRow.Index = dgvFiscal.Rows.Count - 1 Then
                        btnSaveUpdateWhenEditQuarterAndIsLatestYear(strYear, strDesc, dgvFiscal.CurrentRow.Cells(0).Value)
                    Else
                        btnSaveUpdateWhenEditQuarterAndNotLatestYear(strYear, strDesc, dgvFiscal.CurrentRow.Cells(0).Value)
                    End If
                Else
                    btnSaveUpdateWhenNoEditQuarter(strYear, strDesc)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates only the PeriodYear row of the selected grid row, leaving quarters and months as
    ''' stored. No transaction is used since a single statement runs.
    ''' </summary>
    Private Sub btnSaveUpdateWhenNoEditQuarter(ByVal strFiscalYear As String, ByVal strDesc As String)
        '------Update Fiscal Year----------
        Dim intDuration As Integer = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value) + 1
        ' The row ID is taken from the first cell of the current dgvFiscal row, so a row must be
        ' selected when this runs.
        Dim strSQL As String = "UPDATE PeriodYear SET FiscalYear = '" & strFiscalYear & _
                                "', TaxRate = " & CDec(txtTaxRate.Text) & ", " & _
                                "ReportDate = #" & cboReportDate.Text & "#, " & _
                                "Description = '" & strDesc & "', " & _
                                "NoOfDays = " & intDuration & ", " & _
                                "StartDate = #" & cboStartDate.Text & "#, " & _
                                "EndDate = #" & cboEndDate.Text & "# " & _
                                "WHERE ID = " & dgvFiscal.CurrentRow.Cells(0).Value
        Dim cnFin As New OleDbConnection(db_conn.ConnectDB())
        Dim cmFin As New OleDbCommand(strSQL, cnFin)

        cnFin.Open()

        ' A database error is shown but not rethrown. blnChange keeps its value and the tab does
        ' not switch, yet RefreshDG still runs below.
        Try
            cmFin.ExecuteNonQuery()
            blnChange = False
            tbcFiscal.SelectTab("Browse")
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
        Finally
            cnFin.Close()
        End Try

        RefreshDG()
    End Sub

    ''' <summary>
    ''' Rewrites the year, then each quarter and its months, in one transaction. Rows are matched by
    ''' their stored database IDs (QOriID, MOriID) rather than inserted anew.
    ''' </summary>
    Private Sub btnSaveUpdateWhenEditQuarterAndNotLatestYear(ByVal strFiscalYear As String, ByVal strDesc As String, ByVal intUpdateYearID As Integer)
        '------Update Fiscal Year----------
        Dim intDuration As Integer = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value) + 1
        Dim strSQL As String = "UPDATE PeriodYear SET FiscalYear = '" & strFiscalYear & _
                                "', TaxRate = " & CDec(txtTaxRate.Text) & ", " & _
                                "ReportDate = #" & cboReportDate.Text & "#, " & _
                                "Description = '" & strDesc & "', " & _
                                "NoOfDays = " & intDuration & ", " & _
                                "StartDate = #" & cboStartDate.Text & "#, " & _
                                "EndDate = #" & cboEndDate.Text & "# " & _
                                "WHERE ID = " & intUpdateYearID
        Dim cnFin As New OleDbConnection(db_conn.ConnectDB())
        Dim cmFin As New OleDbCommand(strSQL, cnFin)

        cnFin.Open()

        ' Uses the same form-level ITransaction field as the insert path, and every command below
        ' runs on cmFin so they all share it.
        ITransaction = cmFin.Connection.BeginTransaction()
        cmFin.Transaction = ITransaction

        Try
            cmFin.ExecuteNonQuery()

            '------Update Fiscal Quarter------
            For QUCnt As Int16 = 0 To dtFiscalQuater.Rows.Count - 1
                ' Each quarter is updated in place by QOriID. If no PeriodQuarter row has that ID,
                ' the statement changes nothing and no error is raised, since the affected count
                ' is not checked.
                strSQL = "UPDATE PeriodQuarter SET Description = ?, " & _
                         "YearID = " & intUpdateYearID & ", " & _
                         "StartDate = #" & Format(CDate(dtFiscalQuater.Rows(QUCnt).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                         "EndDate = #" & Format(CDate(dtFiscalQuater.Rows(QUCnt).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                         "NoOfDays = " & dtFiscalQuater.Rows(QUCnt).Item("QDays") & ", " & _
                         "ReportDate = #" & Format(CDate(dtFiscalQuater.Rows(QUCnt).Item("QReportDate")), "dd MMM yyyy") & "# " & _
                         "WHERE Id = " & dtFiscalQuater.Rows(QUCnt).Item("QOriID")

                cmFin.CommandText = strSQL
                cmFin.Parameters.Clear()
                ' The description is the only ? parameter, cleared first so exactly one value is
                ' bound per statement.
                cmFin.Parameters.AddWithValue("?", dtFiscalQuater.Rows(QUCnt).Item("QDesc").ToString())
                cmFin.ExecuteNonQuery()

                '------Update Fiscal Month------
                Dim dr() As DataRow = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(QUCnt).Item("QOriID"), "MStartDate")
                ' The Int16 counters used here hold indexes up to 32767.
                For MUCnt As Int16 = 0 To dr.Length - 1
                    strSQL = "UPDATE PeriodMonth SET Description = ?, " & _
                             "YearID = " & intUpdateYearID & ", " & _
                             "QuarterId = " & dtFiscalQuater.Rows(QUCnt).Item("QOriID") & ", " & _
                             "StartDate = #" & Format(CDate(dr(MUCnt).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                             "EndDate = #" & Format(CDate(dr(MUCnt).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                             "NoOfDays = " & dr(MUCnt).Item("MDays") & " " & _
                             "WHERE Id = " & dr(MUCnt).Item("MOriID")

                    cmFin.CommandText = strSQL
                    cmFin.Parameters.Clear()
                    cmFin.Parameters.AddWithValue("?", dr(MUCnt).Item("MDesc").ToString())
                    cmFin.ExecuteNonQuery()
                Next
            Next

            ' Reached only when all updates succeed. A database error rolls everything back and
            ' rethrows, which skips RefreshDG.
            ITransaction.Commit()
            blnChange = False
            tbcFiscal.SelectTab("Browse")
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmFin.Dispose()
            cnFin.Close()
        End Try

        RefreshDG()
    End Sub

#End Region
End Class
