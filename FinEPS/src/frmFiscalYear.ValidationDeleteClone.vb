' Validates, deletes and clones fiscal-year records for the form, working against the PeriodYear,
' PeriodQuarter and PeriodMonth tables over OleDb. btnValidation runs before a save and shows a
' message box on the first rule that fails. The delete handler accepts only the year with the
' highest ID and removes its month rows, then its quarter rows, then the year row. The clone
' handler adds a twelve-month year starting the day after the latest year ends, with four quarters
' and twelve months below it. Both write paths share the form-level ITransaction field, commit
' only when every statement succeeds, and on an OleDbException roll back and rethrow.
Imports System.Resources
Imports LorviRix
#Region " Windows Framework code "

Imports System
Imports System.Data
Imports System.Data.OleDb

#End Region

Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

#Region " Declaration "

#End Region


#Region "Validation"
    ''' <summary>
    ''' Returns True only when every rule passes; otherwise it shows the first failing rule's
    ''' message and returns False. The fiscal year name is required only in insert mode; the other
    ''' checks apply in both modes.
    ''' </summary>
    Private Function btnValidation(ByVal intMode As Short) As Boolean
        Dim strFDate As String
        Dim strMonth As String
        Dim intDay As Integer
        Dim intYear As Integer
        Dim intEndDay As Integer
        Dim dtTmpDate As Date
        Dim strErrMsg As String
        Dim intEndMonth As Short

        If intMode = EPSLibrary.FormMode.md_Insert Then
            If txtFiscalYear.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgSFY, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        ' When data locking is on, a start date earlier than the lock date is refused, and the
        ' message says "save" or "edit" depending on the mode.
        If EPSLibrary.blnDataLock Then
            If CDate(cboStartDate.Text) < CDate(EPSLibrary.strDataLockYear) Then
                strErrMsg = ""
                If intMode = EPSLibrary.FormMode.md_Insert Then
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "start date")
                Else
                    strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "start date")
                End If

                MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        ' The end date must be the last day of its month. The code builds the first of that month,
        ' adds one month and subtracts one day, then compares day numbers. For an end date of 15
        ' Jun 2024, "01 June 2024" plus one month is 1 Jul, minus one day is 30 Jun, and 30 is not
        ' 15, so the date is rejected. An end date of 30 Jun passes.
        intEndMonth = DatePart("m", CDate(cboEndDate.Text))
        strMonth = SelectMonth(intEndMonth)
        intYear = DatePart("yyyy", CDate(cboEndDate.Text))
        strFDate = Format(DateAdd("m", 1, CDate("01 " & strMonth & " " & intYear)), "dd MMM yyyy")
        strFDate = Format(DateAdd("d", -1, CDate(strFDate)), "dd MMM yyyy")
        intDay = DatePart(DateInterval.Day, CDate(strFDate))
        intEndDay = DatePart(DateInterval.Day, CDate(cboEndDate.Text))
        'compare strFDate with cboEndDate
        If intDay <> intEndDay Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFyEndDateNotFull, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        ' These checks run in a fixed order, so CDec on the tax rate is reached only after the
        ' empty check and the date checks have passed.
        If txtTaxRate.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSTaxRate, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CDate(cboStartDate.Text) >= CDate(cboEndDate.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFEDGreaterFSD, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ' After rejecting an end date that is not after the start date, the end date is set to
            ' start plus twelve months minus one day. A start of 1 Jan 2024 gives 31 Dec 2024.
            dtTmpDate = DateAdd("m", 12, CDate(cboStartDate.Text))
            cboEndDate.Text = DateAdd("d", -1, dtTmpDate)
            Return False
        ElseIf CDate(cboReportDate.Text) <= CDate(cboEndDate.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgSRDAfterED, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf CDec(txtTaxRate.Text) > 100 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSDiv, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ' The over-100 rate is replaced with decTaxRate formatted to two decimals.
            txtTaxRate.Text = Convert.ToDouble(decTaxRate).ToString("N2")
            Return False
        End If

        Return True
    End Function
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    ''' <summary>
    ''' Clears the detail fields and switches to the Detail tab so a new year can be entered.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call clearObject()
        tbcFiscal.SelectTab("Detail")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim strErrMsg As String
        Dim objLastID As Object
        Dim intSelectedID As Integer

        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox(clsYesNo.strClsYesNoDeleteFY, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
            objLastID = checkLatestFiscalID()
            ' Only the row whose ID equals the highest PeriodYear ID can be deleted; any other
            ' selection shows the latest-year-only message.
            If CInt(dgvFiscal.CurrentRow.Cells(0).Value) = CInt(objLastID) Then
                intSelectedID = dgvFiscal.CurrentRow.Cells(0).Value
                'Validate the Variable is within Data Locking Procedure
                If EPSLibrary.blnDataLock Then
                    ' IDs at or below the lock year's ID are refused. This compares IDs, not
                    ' dates.
                    If intSelectedID <= EPSLibrary.intDataLockYearID Then
                        strErrMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "start date")
                        MsgBox(strErrMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        Exit Sub
                    End If
                End If

                ' Dependent data in other tables blocks the delete before any SQL runs.
                If Not btnDeleteValidation(intSelectedID) Then
                    Exit Sub
                End If

                ' Child rows go first: PeriodMonth, then PeriodQuarter, then the PeriodYear row.
                ' All three statements share one command and one transaction, so either all are
                ' removed or none are.
                strSQL = "DELETE FROM PeriodMonth " & _
                            "WHERE YearID = " & intSelectedID
                objConn = New OleDbConnection(db_conn.ConnectDB)
                objCmd = New OleDbCommand(strSQL, objConn)
                objConn.Open()

                ITransaction = objCmd.Connection.BeginTransaction()
                objCmd.Transaction = ITransaction
                Try
                    objCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM PeriodQuarter " & _
                             "WHERE YearID = " & intSelectedID
                    objCmd.CommandText = strSQL
                    objCmd.ExecuteNonQuery()

                    strSQL = "DELETE FROM PeriodYear " & _
                                 "WHERE ID = " & intSelectedID
                    objCmd.CommandText = strSQL
                    objCmd.ExecuteNonQuery()

                    ITransaction.Commit()
                Catch ex As OleDb.OleDbException
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    objCmd.Dispose()
                    objConn.Close()
                End Try
                Call RefreshDG()
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgSDeleteLatestFYR, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
        Else
            ' do nothing
        End If
    End Sub

    ''' <summary>
    ''' Clones a fiscal year. Dates come from the latest year by StartDate, while the tax rate and
    ''' description come from the row currently selected in the grid, which may be a different year.
    ''' </summary>
    Private Sub btnClone_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnClone.Click

        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim objResult As DataTable
        Dim dtStartDate As Date
        Dim dtEndDate As Date
        Dim dtReportDate As Date
        Dim intNoOfDay As Integer
        Dim objUserRes As Object
        Dim decTaxRate As Decimal
        Dim strDescription As String
        Dim intYearID As Integer
        Dim intNoOfDayBatch As Integer
        Dim intQuarterID As Integer
        Dim intNoOfDayMonth As Integer
        Dim X As Short
        Dim Y1 As Short
        Dim dtQTmpStartDate As Date
        Dim dtQTmpEndDate As Date
        Dim dtQReportDate As Date
        Dim dtMTmpStartDate As Date
        Dim dtMTmpEndDate As Date
        Dim strMonth As String
        Dim strDateMonth As Short
        Dim intDateMonth As Short
        Dim strFDate As String
        Dim intEndMonth As Short
        Dim strCheckNumFiscal As String
        Dim objRow As DataGridViewRow
        Dim strFiscalYear As String

        If MsgBox(clsYesNo.strClYesNoCopyFY, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

            strSQL = "SELECT ID, FiscalYear, StartDate, " & _
                            "EndDate, TaxRate, ReportDate, Description FROM PeriodYear " & _
                            "ORDER BY StartDate DESC"
            objResult = clsLibrary.dtblMain(strSQL)

            ' The new year starts the day after the latest end date and ends twelve months later
            ' minus one day. The report date is four months after the end. A latest end of 31 Dec
            ' 2023 gives 1 Jan 2024 to 31 Dec 2024 and a report date of 30 Apr 2025, because
            ' DateAdd clamps to the month's last day. NoOfDays is 366 here, since both ends count.
            dtStartDate = FormatDateTime(DateAdd("d", 1, objResult.Rows(0).Item("EndDate")), DateFormat.LongDate)
            dtEndDate = FormatDateTime(DateAdd("m", 12, dtStartDate), DateFormat.LongDate)
            dtEndDate = FormatDateTime(DateAdd("d", -1, dtEndDate), DateFormat.LongDate)
            dtReportDate = FormatDateTime(DateAdd("m", 4, dtEndDate), DateFormat.LongDate)
            intNoOfDay = DateDiff(DateInterval.Day, dtStartDate, dtEndDate) + 1

            objRow = dgvFiscal.CurrentRow
            decTaxRate = CDec(objRow.Cells("TaxRate").Value)
            strDescription = CStr(objRow.Cells("Description").Value)
            objRow = Nothing

            ' Empty input is rejected, which also covers the InputBox Cancel button, as is any
            ' name longer than six characters.
            objUserRes = InputBox(clsErrorMsg.strClsErrorMsgSFY, _
                        EPSLibrary.strErrorMsgTitle, "")
            If objUserRes = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgSInvalidFYR, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            ElseIf objUserRes.Length > 6 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSFYRMaxLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If

            ' The raw text is saved for the insert parameter, while the duplicate-name check uses
            ' the value returned by checkStrSign.
            strFiscalYear = CStr(objUserRes)
            objUserRes = clsLibrary.checkStrSign(objUserRes)

            If CheckFiscalYearName(objUserRes) = False Then
                Exit Sub
            End If

            ' The year row is inserted with positional parameters, matched to the placeholders by
            ' the order in which they are added.
            strFDate = "INSERT INTO PeriodYear(FiscalYear, TaxRate, ReportDate, Description, StartDate, EndDate,NoOfDays)" & _
                    "values(?, ?, ?, ?, ?, ?, ?)"

            objConn = New OleDbConnection(db_conn.ConnectDB)
            objCmd = New OleDbCommand(strFDate, objConn)
            objCmd.Parameters.Add("@FiscalYear", OleDbType.VarWChar).Value = strFiscalYear
            objCmd.Parameters.Add("@TaxRate", OleDbType.Decimal).Value = decTaxRate
            objCmd.Parameters.Add("@ReportDate", OleDbType.Date).Value = dtReportDate.Date
            objCmd.Parameters.Add("@Description", OleDbType.VarWChar).Value = If(strDescription, String.Empty)
            objCmd.Parameters.Add("@StartDate", OleDbType.Date).Value = dtStartDate.Date
            objCmd.Parameters.Add("@EndDate", OleDbType.Date).Value = dtEndDate.Date
            objCmd.Parameters.Add("@NoOfDays", OleDbType.Integer).Value = intNoOfDay
            objConn.Open()

            ITransaction = objCmd.Connection.BeginTransaction()
            objCmd.Transaction = ITransaction
            Try
                objCmd.ExecuteScalar()
                ' The parameters are cleared before the command is reused for SQL with no
                ' placeholders.
                objCmd.Parameters.Clear()

                ' @@IDENTITY is read on the same connection and transaction, giving the ID of the
                ' PeriodYear row just inserted; that ID becomes the YearID of every quarter and
                ' month.
                strSQL = "SELECT @@IDENTITY"

                objCmd.CommandText = strSQL
                intYearID = CInt(objCmd.ExecuteScalar())
                ' Builds four quarters in sequence. Each quarter starts the day after the previous
                ' quarter's end, and each ends three months later minus one day, with a report
                ' date two months after the end. From 1 Jan 2024, Quarter 1 runs 1 Jan to 31 Mar,
                ' with 91 days and a report date of 31 May.
                For X = 0 To 3
                    If X = 0 Then
                        dtQTmpStartDate = dtStartDate
                    Else
                        dtQTmpStartDate = FormatDateTime(DateAdd("d", 1, dtQTmpEndDate), DateFormat.LongDate)
                    End If

                    dtQTmpEndDate = FormatDateTime(DateAdd("m", 3, dtQTmpStartDate), DateFormat.LongDate)
                    dtQTmpEndDate = FormatDateTime(DateAdd("d", -1, dtQTmpEndDate), DateFormat.LongDate)
                    dtQReportDate = FormatDateTime(DateAdd("m", 2, dtQTmpEndDate), DateFormat.LongDate)
                    intNoOfDayBatch = DateDiff(DateInterval.Day, dtQTmpStartDate, dtQTmpEndDate) + 1

                    strSQL = "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate )" & _
                                "Values('Quarter " & X + 1 & "', " & intYearID & ", #" & Format(dtQTmpStartDate, "dd MMM yyyy") & "#, #" & _
                                Format(dtQTmpEndDate, "dd MMM yyyy") & "#, " & intNoOfDayBatch & ", #" & _
                                Format(dtQReportDate, "dd MMM yyyy") & "#)"

                    objCmd.CommandText = strSQL
                    objCmd.ExecuteScalar()

                    strSQL = "SELECT @@IDENTITY"

                    objCmd.CommandText = strSQL
                    intQuarterID = CInt(objCmd.ExecuteScalar())

                    ' Builds three months per quarter. Only the very first month starts on the
                    ' year's start date; every later month, even across quarters, starts the day
                    ' after the previous month's end. Each month ends one month later minus one
                    ' day.
                    For Y1 = 0 To 2
                        If X = 0 Then
                            If Y1 = 0 Then
                                dtMTmpStartDate = dtStartDate
                            Else
                                dtMTmpStartDate = FormatDateTime(DateAdd("d", 1, dtMTmpEndDate), DateFormat.LongDate)
                            End If
                        Else
                            dtMTmpStartDate = FormatDateTime(DateAdd("d", 1, dtMTmpEndDate), DateFormat.LongDate)
                        End If

                        dtMTmpEndDate = FormatDateTime(DateAdd("m", 1, dtMTmpStartDate), DateFormat.LongDate)
                        dtMTmpEndDate = FormatDateTime(DateAdd("d", -1, dtMTmpEndDate), DateFormat.LongDate)

                        ' When a month ends in February of a year divisible by four and the end is
                        ' not 29 Feb, the end moves forward one day. For a month starting 29 Jan
                        ' 2024, the computed end of 28 Feb becomes 29 Feb 2024.
                        strDateMonth = CShort(dtMTmpEndDate.Month)
                        If strDateMonth = 2 Then
                            intDateMonth = CShort(dtMTmpEndDate.Year Mod 4)

                            If intDateMonth = 0 Then
                                strCheckNumFiscal = "29 Feb " & CStr(dtMTmpEndDate.Year)
                                If dtMTmpEndDate <> CDate(strCheckNumFiscal) Then
                                    dtMTmpEndDate = FormatDateTime(DateAdd("d", 1, dtMTmpEndDate), DateFormat.LongDate)
                                End If
                            End If
                        End If


                        ' The month description is the name of the month the period starts in, not
                        ' the month it ends in.
                        intEndMonth = CShort(dtMTmpStartDate.Month)
                        strMonth = SelectMonth(intEndMonth)

                        intNoOfDayMonth = DateDiff(DateInterval.Day, dtMTmpStartDate, dtMTmpEndDate) + 1

                        strSQL = "INSERT INTO PeriodMonth(Description, YearID, QuarterID, StartDate, EndDate, NoOfDays)" &
                                    "Values('" & strMonth & "', " & intYearID & ", " & intQuarterID & ", " & "#" & clsLibrary.formatDate(dtMTmpStartDate) & "#, #" & _
                                    clsLibrary.formatDate(dtMTmpEndDate) & "#, " & intNoOfDayMonth & ")"

                        objCmd.CommandText = strSQL
                        objCmd.ExecuteNonQuery()
                    Next
                Next
                ITransaction.Commit()
                MsgBox(clsErrorMsg.strClsErrorMsgSFYRClone, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
            Catch ex As OleDb.OleDbException
                MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                ITransaction.Rollback()
                Throw
            Finally
                objCmd.Dispose()
                objConn.Close()
            End Try
            Call RefreshDG()
        End If
    End Sub

    ''' <summary>
    ''' Maps 1 to 12 onto English month names. Any other value returns an empty string.
    ''' btnValidation parses the result back into a date, and the clone uses it as the PeriodMonth
    ''' description.
    ''' </summary>
    Public Function SelectMonth(ByVal intObj As Short) As String
        Dim strMonth As String = ""


        Select Case intObj
            Case 1
                strMonth = "January"

            Case 2
                strMonth = "February"

            Case 3
                strMonth = "March"

            Case 4
                strMonth = "April"

            Case 5
                strMonth = "May"

            Case 6
                strMonth = "June"

            Case 7
                strMonth = "July"

            Case 8
                strMonth = "August"

            Case 9
                strMonth = "September"

            Case 10
                strMonth = "October"

            Case 11
                strMonth = "November"

            Case 12
                strMonth = "December"
        End Select

        Return strMonth
    End Function

    ''' <summary>
    ''' Returns False, after showing a message, when a PeriodYear row already has this FiscalYear.
    ''' Any returned ID greater than zero counts as a match.
    ''' </summary>
    Private Function CheckFiscalYearName(ByVal strName As String) As Boolean
        Dim strSQL As String
        Dim intCode As Integer

        strSQL = "Select ID " & _
                    "FROM PeriodYear " & _
                    "WHERE FiscalYear = '" & strName & "'"
        intCode = clsLibrary.SelectInt32FromDB(strSQL)
        If intCode > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSameFYR, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the highest PeriodYear ID, or 0 when the query gives no positive value, such as when
    ''' the table is empty. The delete handler compares the selected row against this value.
    ''' </summary>
    Private Function checkLatestFiscalID() As Integer
        Dim strSQL As String
        Dim intLastID As Integer

        strSQL = "Select IIf(Max(ID) > 0, Max(ID), 0) " & _
                    "FROM PeriodYear"
        intLastID = clsLibrary.SelectInt32FromDB(strSQL)
        If intLastID > 0 Then
            Return intLastID
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Runs the dependent-data checks for year intID in a fixed order and stops at the first one
    ''' that returns False. First comes profit-or-loss and adjustments, then six conversion and
    ''' redemption batch names through checkConvDiv, then Dividend, Interest and Bond through
    ''' checkDiv.
    ''' </summary>
    Private Function btnDeleteValidation(ByVal intID As Integer) As Boolean
        Dim X As Short

        If Not checkPnLNAdjustment(intID) Then
            Return False
        End If

        'Check Conversion & Dividend Batch
        For X = 0 To 5
            Select Case X
                Case 0
                    If Not checkConvDiv("PrefConv", intID) Then
                        Return False
                    End If
                Case 1
                    If Not checkConvDiv("PrefRedemp", intID) Then
                        Return False
                    End If
                Case 2
                    If Not checkConvDiv("LSConvInt", intID) Then
                        Return False
                    End If
                Case 3
                    If Not checkConvDiv("LSRedempInt", intID) Then
                        Return False
                    End If
                Case 4
                    If Not checkConvDiv("LSConvBond", intID) Then
                        Return False
                    End If
                Case 5
                    If Not checkConvDiv("LSRedempBond", intID) Then
                        Return False
                    End If
            End Select
        Next X

        'Check Maturity Transfer
        For X = 0 To 2
            Select Case X
                Case 0
                    If Not checkDiv("Dividend", intID) Then
                        Return False
                    End If
                Case 1
                    If Not checkDiv("Interest", intID) Then
                        Return False
                    End If
                ' Case Else is reached only when X is 2, so Bond is the last check.
                Case Else
                    If Not checkDiv("Bond", intID) Then
                        Return False
                    End If
            End Select
        Next X

        Return True
    End Function

    ''' <summary>
    ''' Refuses the delete when any OperationProfitOrLoss row, and then any AdjOnEarning row, refers
    ''' to this year. Each case shows its own message.
    ''' </summary>
    Private Function checkPnLNAdjustment(ByVal intID As Integer) As Boolean
        Dim strSQL As String
        Dim intCode As Integer

        strSQL = "SELECT COUNT(ID) FROM OperationProfitOrLoss " & _
                     "WHERE YearId = " & intID

        intCode = clsLibrary.SelectInt32FromDB(strSQL)

        If intCode > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFYRPnL, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        strSQL = "SELECT COUNT(ID) FROM AdjOnEarning " & _
                   "WHERE YearID = " & intID

        intCode = clsLibrary.SelectInt32FromDB(strSQL)

        If intCode > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFYRAdjust, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        Return True
    End Function

End Class
