' Manages the detail tab of the fiscal-year form and the layout of its grids. clearObject resets
' the fields for a new year and proposes dates that follow on from the latest stored year.
' dgvFiscal_CellDoubleClick loads a chosen year and refills the in-memory quarter and month tables
' that ClearData recreates. The Validated handlers set blnChange when a date is edited, and the
' end-date handler accepts only a month-end date. Me.Tag (0 new, 1 loaded), strDouble and the
' blnChange, blnAllowDeleteQuarter and blnUpdateQuarter flags are set here for the rest of the
' form to read.
Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Readies the detail tab for entering a new year. Save is enabled only when the user's
    ''' securities grant save access.
    ''' </summary>
    Private Sub clearObject()
        txtFiscalYear.Text = ""
        txtFiscalYear.ReadOnly = False
        txtFiscalYear.Enabled = True
        txtDesc.Text = ""
        txtTaxRate.Text = 0
        decTaxRate = 0
        btnNext.Visible = True
        dgQuarter.DataSource = Nothing
        Me.Tag = 0
        btnNext.Text = "Next"
        strDouble = ""
        Dim strSQL As String
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If

        ' When the year list has rows, the new year starts the day after the latest stored
        ' EndDate. Start is then locked so the new year follows directly on the previous one.
        If dgvFiscal.Rows.Count > 0 Then
            strSQL = "Select ID, FiscalYear, StartDate, EndDate, TaxRate, ReportDate, " & _
                "Description FROM PeriodYear ORDER BY StartDate DESC"
            Dim dtblTemp As DataTable = dtblMain(strSQL)
            ' Row 0 is the latest year because the query sorts by StartDate descending.
            cboStartDate.Text = FormatDateTime(DateAdd("d", 1, dtblTemp.Rows(0)("EndDate")), DateFormat.LongDate)
            ' Add 12 months to the start and step back a day, e.g. previous end 31 Dec 2023 gives
            ' start 01 Jan 2024 and end 31 Dec 2024.
            Dim temp As Date = FormatDateTime(DateAdd("m", 12, cboStartDate.Value), DateFormat.LongDate)
            cboEndDate.Text = FormatDateTime(DateAdd("d", -1, temp), DateFormat.LongDate)
            ' The report date is four months after the end date. DateAdd clamps to the month's
            ' last day, so 31 Dec 2024 gives 30 Apr 2025.
            cboReportDate.Value = FormatDateTime(DateAdd("m", 4, cboEndDate.Value), DateFormat.LongDate)
            cboStartDate.Enabled = False
        Else
            ' With an empty list and no data lock, the default is the current calendar year, and
            ' both start and end stay editable.
            If Not blnDataLock Then
                Dim dtmStart As New DateTime
                Dim dtmEnd As New DateTime
                dtmStart = CDate("01 Jan " & Now.Year)
                dtmEnd = CDate("31 Dec " & Now.Year)
                cboStartDate.Value = dtmStart
                cboEndDate.Value = dtmEnd
                cboReportDate.Value = FormatDateTime(DateAdd("m", 4, cboEndDate.Value), DateFormat.LongDate)
                cboStartDate.Enabled = True
                cboEndDate.Enabled = True
            Else
                ' Under the data lock the table is queried directly rather than relying on the
                ' grid's row count, then the same follow-on dates are used.
                strSQL = "SELECT ID, FiscalYear, StartDate, EndDate, TaxRate, ReportDate, Description FROM PeriodYear ORDER BY StartDate DESC"
                Dim dtblTemp As DataTable = dtblMain(strSQL)
                If dtblTemp.Rows.Count > 0 Then
                    cboStartDate.Text = FormatDateTime(DateAdd("d", 1, dtblTemp.Rows(0)("EndDate")), DateFormat.LongDate)
                    Dim temp As Date = FormatDateTime(DateAdd("m", 12, cboStartDate.Value), DateFormat.LongDate)
                    cboEndDate.Text = FormatDateTime(DateAdd("d", -1, temp), DateFormat.LongDate)
                    cboReportDate.Value = FormatDateTime(DateAdd("m", 4, cboEndDate.Value), DateFormat.LongDate)
                    cboStartDate.Enabled = False
                Else
                    Dim dtmStart As New DateTime
                    Dim dtmEnd As New DateTime
                    dtmStart = CDate("01 Jan " & Now.Year)
                    dtmEnd = CDate("31 Dec " & Now.Year)
                    cboStartDate.Value = dtmStart
                    cboEndDate.Value = dtmEnd
                    cboReportDate.Value = FormatDateTime(DateAdd("m", 4, cboEndDate.Value), DateFormat.LongDate)
                    cboStartDate.Enabled = True
                    cboEndDate.Enabled = True
                End If
            End If
        End If

        ' A freshly cleared form counts as unchanged, and quarter edits start from their default
        ' state.
        blnChange = False
        blnAllowDeleteQuarter = True
        blnUpdateQuarter = False

    End Sub

    ''' <summary>
    ''' Replaces the year, quarter and month tables with new empty ones that have no columns.
    ''' Columns must be defined before rows are added, which the double-click path does next through
    ''' btnNextAndDoubleClickDefineColumn.
    ''' </summary>
    Private Sub ClearData()
        dtYear = Nothing
        dtFiscalQuater = Nothing
        dtFiscalMonth = Nothing

        dtYear = New DataTable("dtYear")
        dtFiscalQuater = New DataTable("dtFiscalQuater")
        dtFiscalMonth = New DataTable("dtFiscalMonth")
    End Sub

    Private Sub cboStartDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStartDate.Validated
        blnChange = True
    End Sub

    ''' <summary>
    ''' Accepts only an end date that is the last day of its month. It builds the first of that
    ''' month, adds a month and steps back a day, then compares day numbers. For example, 15 Feb
    ''' 2024 gives 01 Feb, then 01 Mar, then 29 Feb 2024; 29 differs from 15, so the date is
    ''' rejected.
    ''' </summary>
    Private Sub cboEndDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndDate.Validated
        Dim strMonth As String
        Dim strYear As String
        Dim str As String
        Dim inMonth As Integer

        Dim inMonthEnd As Integer

        inMonth = DatePart("m", CDate(cboEndDate.Text))
        strMonth = SelectMonth(inMonth)
        strYear = DatePart("yyyy", CDate(cboEndDate.Text))
        str = "01 " & strMonth & " " & strYear
        str = Format(DateAdd("m", 1, CDate(str)), "dd MMM yyyy")
        str = Format(DateAdd("d", -1, CDate(str)), "dd MMM yyyy")
        inMonth = DatePart(DateInterval.Day, CDate(str))
        inMonthEnd = DatePart(DateInterval.Day, CDate(cboEndDate.Text))
        If Not inMonth = inMonthEnd Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFyEndDateNotFull, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            ' On rejection the end date is set to today and blnChange is left as it was.
            cboEndDate.Text = Now.Date
        Else
            ' A valid month end moves the report date four months on, e.g. 29 Feb 2024 gives 29
            ' Jun 2024.
            cboReportDate.Text = DateAdd("m", 4, cboEndDate.Value)
            blnChange = True
        End If

    End Sub

    Private Sub cboReportDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportDate.Validated
        blnChange = True
    End Sub

    Private Sub dgvFiscal_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFiscal.CellDoubleClick
        ' A RowIndex of -1 is the header row, which carries no year to load.
        If e.RowIndex = -1 Then
            Exit Sub
        Else
            ClearData()
            ' strDouble = "double" and Tag = 1 mark that an existing year is being edited, unlike
            ' the "" and 0 set by clearObject.
            strDouble = "double"
            Me.Tag = 1
            Dim r As DataGridViewRow = dgvFiscal.CurrentRow
            txtFiscalYear.Text = r.Cells("FiscalYear").Value
            cboStartDate.Text = r.Cells("StartDate").Value
            cboEndDate.Text = r.Cells("EndDate").Value
            cboReportDate.Text = r.Cells("ReportDate").Value
            txtDesc.Text = r.Cells("Description").Value
            txtTaxRate.Text = r.Cells("TaxRate").Value
            r = Nothing
            ' Runs after ClearData so the new, empty tables get their named columns before the
            ' loops below fill them.
            btnNextAndDoubleClickDefineColumn()

            Dim strSQL As String
            ' Column 0 of the current row holds the year ID. It selects the quarters that belong
            ' to that year.
            strSQL = "SELECT PeriodQuarter.Id, PeriodQuarter.Description, PeriodQuarter.ReportDate, PeriodQuarter.StartDate, PeriodQuarter.EndDate, PeriodQuarter.YearID, " & _
                     "PeriodQuarter.NoOfDays FROM PeriodQuarter INNER JOIN PeriodYear ON PeriodQuarter.YearID = PeriodYear.ID WHERE PeriodYear.ID = " & CInt(dgvFiscal.CurrentRow.Cells(0).Value)
            Dim dtblTempQuarter As DataTable = dtblMain(strSQL)

            Dim k As Short
            For k = 0 To dtblTempQuarter.Rows.Count - 1
                Dim drFiscalQua As DataRow = dtFiscalQuater.NewRow

                ' QID and QOriID both start with the stored Id. The dates are stored as "dd MMM
                ' yyyy" text rather than as Date values.
                drFiscalQua("QID") = dtblTempQuarter.Rows(k)("Id")
                drFiscalQua("QOriID") = dtblTempQuarter.Rows(k)("Id")
                drFiscalQua("QDesc") = dtblTempQuarter.Rows(k)("Description")
                drFiscalQua("QYID") = dtblTempQuarter.Rows(k)("YearID")
                drFiscalQua("QStartDate") = Format(CDate(dtblTempQuarter.Rows(k)("StartDate")), "dd MMM yyyy")
                drFiscalQua("QEndDate") = Format(CDate(dtblTempQuarter.Rows(k)("EndDate")), "dd MMM yyyy")
                drFiscalQua("QDays") = dtblTempQuarter.Rows(k)("NoOfDays")
                drFiscalQua("QReportDate") = Format(CDate(dtblTempQuarter.Rows(k)("ReportDate")), "dd MMM yyyy")
                dtFiscalQuater.Rows.Add(drFiscalQua)
            Next

            ' Binding fires dgQuarter_DataBindingComplete, which hides the key columns and
            ' relabels btnNext as "Edit".
            dgQuarter.DataSource = dtFiscalQuater

            ' Months are joined to both year and quarter and filtered by year. They fill
            ' dtFiscalMonth but are not bound to a grid here.
            strSQL = "SELECT PeriodMonth.Id, PeriodMonth.Description, PeriodMonth.YearID, PeriodMonth.QuarterId, PeriodMonth.StartDate, PeriodMonth.EndDate, " & _
                     "PeriodMonth.NoOfDays FROM (PeriodMonth INNER JOIN PeriodYear ON PeriodMonth.YearID = PeriodYear.ID) INNER JOIN PeriodQuarter ON PeriodMonth.QuarterId = PeriodQuarter.Id " & _
                     "WHERE PeriodMonth.YearID = " & CInt(dgvFiscal.CurrentRow.Cells(0).Value)
            Dim dtblTempMonth As DataTable = dtblMain(strSQL)

            For k = 0 To dtblTempMonth.Rows.Count - 1
                Dim drFiscalMo As DataRow = dtFiscalMonth.NewRow

                ' As with quarters, MID and MOriID both hold the stored Id, and the dates become
                ' "dd MMM yyyy" strings.
                drFiscalMo("MID") = dtblTempMonth.Rows(k)("Id")
                drFiscalMo("MOriID") = dtblTempMonth.Rows(k)("Id")
                drFiscalMo("MDesc") = dtblTempMonth.Rows(k)("Description")
                drFiscalMo("MYID") = dtblTempMonth.Rows(k)("YearID")
                drFiscalMo("MQuarterID") = dtblTempMonth.Rows(k)("QuarterId")
                drFiscalMo("MStartDate") = Format(CDate(dtblTempMonth.Rows(k)("StartDate")), "dd MMM yyyy")
                drFiscalMo("MEndDate") = Format(CDate(dtblTempMonth.Rows(k)("EndDate")), "dd MMM yyyy")
                drFiscalMo("MDays") = dtblTempMonth.Rows(k)("NoOfDays")

                dtFiscalMonth.Rows.Add(drFiscalMo)
            Next

            ' The end date stays editable only when the loaded year's ID matches
            ' checkLatestFiscalID. The comparison is late-bound because var is an Object.
            Dim var As Object = checkLatestFiscalID()
            If var <> CInt(dgvFiscal.CurrentRow.Cells(0).Value) Then
                cboEndDate.Enabled = False
            Else
                cboEndDate.Enabled = True
            End If

            ' Editing an existing year depends on update access, whereas clearObject uses save
            ' access.
            If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            blnChange = False
            blnAllowDeleteQuarter = True
            blnUpdateQuarter = False

            ' The year name of a stored year cannot be changed. BackColor keeps the disabled box
            ' looking like a normal field.
            txtFiscalYear.Enabled = False
            txtFiscalYear.ReadOnly = True
            txtFiscalYear.BackColor = SystemColors.Window

            ' Switches to the Detail tab so the loaded year is shown.
            tbcFiscal.SelectTab("Detail")
        End If

    End Sub

    ''' <summary>
    ''' Hides ID and Description and sets headings, widths and alignment each time the year list is
    ''' bound.
    ''' </summary>
    Private Sub dgvFiscal_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvFiscal.DataBindingComplete
        With dgvFiscal
            .Columns("ID").Visible = False
            .Columns("Description").Visible = False
            .Columns("FiscalYear").HeaderText = "Financial Year"
            .Columns("FiscalYear").Width = 70
            .Columns("TaxRate").HeaderText = "Tax Rate"
            .Columns("TaxRate").Width = 65
            .Columns("TaxRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReportDate").HeaderText = "Report Date"
            .Columns("ReportDate").Width = 125
            .Columns("ReportDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("StartDate").HeaderText = "Start Date"
            .Columns("StartDate").Width = 125
            .Columns("StartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("EndDate").HeaderText = "End Date"
            .Columns("EndDate").Width = 125
            .Columns("EndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    ''' <summary>
    ''' Hides the ID, year-ID and day-count columns of the quarter grid. Because it runs on every
    ''' bind, btnNext also reads "Edit" whenever quarters are shown.
    ''' </summary>
    Private Sub dgQuarter_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgQuarter.DataBindingComplete
        With dgQuarter
            .Columns("QID").Visible = False
            .Columns("QOriID").Visible = False
            .Columns("QYID").Visible = False
            .Columns("QDays").Visible = False
            .Columns("QDesc").HeaderText = "Quarter"
            .Columns("QDesc").Width = 85
            .Columns("QReportDate").HeaderText = "Report Date"
            .Columns("QReportDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QStartDate").HeaderText = "Start Date"
            .Columns("QStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QEndDate").HeaderText = "End Date"
            .Columns("QEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        btnNext.Text = "Edit"
    End Sub

    ''' <summary>
    ''' Double-clicking a quarter row has the same effect as pressing Next; the header row (index
    ''' -1) is ignored.
    ''' </summary>
    Private Sub dgQuarter_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgQuarter.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        Else
            doubleClickPressNext()
        End If
    End Sub
End Class
