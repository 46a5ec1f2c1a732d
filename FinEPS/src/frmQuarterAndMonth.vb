''' <summary>
''' Edits the quarters of one fiscal year and the months inside each quarter, held in the public
''' DataTables dtblQuarter and dtblMonth and shown in dgvQuarter and dgvMonth. The date pickers feed
''' fnListMonth, which splits the chosen range into month rows in dgMonths. btnNew proposes the
''' quarter that follows the last stored one, and btnAdd checks the dates, then either appends that
''' quarter with its months or rewrites the selected one. Tag picks the flow (0 or 1), and intMode,
''' set by btnNew or by a row click, picks between inserting and updating. Deletion is limited to
''' the last quarter and may first query the database for dependent records. Saving needs blnChange
''' cleared and the last quarter ending on strFiscalEndDate; it then closes the form with Tag 123 so
''' the caller can read the tables.
''' </summary>
Public Class frmQuarterAndMonth
    ''' <summary>
    ''' Fiscal year end as text, parsed with CDate wherever it is used. No quarter may end after it,
    ''' and saving requires the last quarter to end exactly on it.
    ''' </summary>
    Public strFiscalEndDate As String
    ''' <summary>
    ''' Only its emptiness matters here. In the Tag 1 flow it switches delete between the plain
    ''' last-quarter rule and the stricter rule that needs blnAllowDelete and database checks.
    ''' </summary>
    Public strFDouble As String
    ''' <summary>
    ''' Last accepted start and end dates, set by btnNew. The picker handlers put these back when a
    ''' new value fails validation.
    ''' </summary>
    Public dtStartDate, dtEndDate As Date
    ''' <summary>
    ''' Running counters used to build new IDs: quarter IDs come from intQuarterRow + 1 and month
    ''' IDs from "m" &amp; intMonthRow + 1. Delete resets both from the table row counts.
    ''' </summary>
    Public intQuarterRow, intMonthRow, intReadRowCount As Short
    ''' <summary>
    ''' New is offered after an update or delete only when these two IDs are equal, and the Tag 1
    ''' delete paths need them equal before removing anything.
    ''' </summary>
    Public intMaxID, intCurrentFiscalYearID As Integer
    ''' <summary>
    ''' blnChange is set whenever a date is edited or a new quarter is started, and cleared once
    ''' btnAdd or delete finishes; save refuses while it is set and cancel asks first.
    ''' blnAllowDelete decides whether a row click offers any buttons at all.
    ''' </summary>
    Public blnChange, blnAllowDelete As Boolean
    Public dtblQuarter, dtblMonth As DataTable
    Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Holds EPSLibrary.FormMode.md_Insert after btnNew or md_Update after a quarter row is
    ''' clicked; btnAdd branches on it.
    ''' </summary>
    Private intMode As Short
    ''' <summary>
    ''' Runs after the start picker loses focus. A start on or after the end is refused by putting
    ''' back the saved dtStartDate; otherwise the month list is rebuilt for the new range.
    ''' </summary>
    Private Sub cboStartDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStartDate.Validated
        If cboStartDate.Value >= cboEndDate.Value Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFQEDGreaterFQSD, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            cboStartDate.Text = dtStartDate
        Else
            fnListMonth()
            blnChange = True
        End If
    End Sub
    ''' <summary>
    ''' Runs after the end picker loses focus and proposes a report date: the last day of the month
    ''' two months after the end month. For an end of 15 Nov 2023 the new month is 13, which wraps
    ''' to January 2024 with 31 days. The gap is 31 - 15 = 16, and 15 Jan 2024 + 16 days gives 31
    ''' Jan 2024.
    ''' </summary>
    Private Sub cboEndDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndDate.Validated
        ' This local shadows the field, so the field keeps its value; that is why the restore
        ' below uses Me.dtEndDate.
        Dim dtStartDate As Date
        Dim intMonthDays As Integer
        Dim intResult, intSelectedDay, intMonth, intYear, intNewMonth As Integer
        intYear = DatePart(DateInterval.Year, cboEndDate.Value)
        ' Month number two ahead of the end month; values 13 and 14 are wrapped into the next year
        ' below.
        intNewMonth = Int(DatePart(DateInterval.Month, cboEndDate.Value)) + 2
        If intNewMonth <= 12 Then
            intMonthDays = Date.DaysInMonth(intYear, intNewMonth)
            intSelectedDay = DatePart(DateInterval.Day, cboEndDate.Value)
            intResult = intMonthDays - intSelectedDay
            ' The gap goes negative when the end day is past the length of the target month.
            ' Example: an end of 31 Dec 2023 targets February 2024 (29 days), so 29 - 31 = -2
            ' becomes 0. DateAdd already clamps 31 Dec + 2 months to 29 Feb, and adding 0 keeps
            ' that month end.
            If intResult < 0 Then
                intResult = 0
            End If
        Else
            intMonth = intNewMonth - 12
            Dim strNewYear As Integer = intYear + 1
            intMonthDays = Date.DaysInMonth(strNewYear, intMonth)
            intSelectedDay = DatePart(DateInterval.Day, cboEndDate.Value)
            intResult = intMonthDays - intSelectedDay
            If intResult < 0 Then
                intResult = 0
            End If
        End If
        ' The range is checked only after the report gap is worked out. On failure the field value
        ' is restored and the report date is left unchanged.
        If cboStartDate.Value >= cboEndDate.Value Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFQEDGreaterFQSD, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            cboEndDate.Text = Me.dtEndDate
        Else
            fnListMonth()
            ' DateAdd clamps to the length of the target month, so adding the clamped gap always
            ' lands on that month's last day.
            dtStartDate = DateAdd("m", 2, cboEndDate.Value)
            cboReportDate.Text = DateAdd("d", intResult, dtStartDate)
            blnChange = True
        End If
    End Sub
    ''' <summary>
    ''' Any report date edit counts as a pending change, which blocks save until btnAdd is pressed.
    ''' </summary>
    Private Sub cboReportDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportDate.Validated
        blnChange = True
    End Sub
    ''' <summary>
    ''' Fills the month grid for whatever range the pickers hold when the form first appears.
    ''' </summary>
    Private Sub frmQuarterMonth_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        fnListMonth()
    End Sub
    ''' <summary>
    ''' Rebuilds dgMonths for the range in the pickers, one row per month, as text cells: sequence
    ''' number, month name, start and end. btnAdd, btnAddEdit and the insert helpers read cells 1 to
    ''' 3 by position. Example: 15 Jan to 14 Apr gives 15 Jan to 14 Feb (January), 15 Feb to 14 Mar
    ''' (February) and 15 Mar to 14 Apr (March).
    ''' </summary>
    Private Sub fnListMonth()
        Dim stgBiaoDate As Boolean = False
        Dim dtMonth As Date
        Dim Counter As Short = 0
        Dim intNoMonths As Short
        Dim strMonth(4) As String
        ' DateDiff by month counts calendar month boundaries crossed, so 31 Jan to 1 Feb gives 1
        ' and two dates in the same month give 0.
        intNoMonths = DateDiff(DateInterval.Month, cboStartDate.Value, cboEndDate.Value)
        dgMonths.Rows.Clear()
        ' Both dates fall in the same calendar month, so a single row is built from the picker
        ' text as it stands.
        If intNoMonths = 0 Then
            strMonth(0) = "1"
            strMonth(1) = MonthName(cboStartDate.Value.Month)
            strMonth(2) = cboStartDate.Text
            strMonth(3) = cboEndDate.Text
            dgMonths.Rows.Add(strMonth)
        Else
            ' The loop ends only through the Exit Sub below, and each pass moves dtMonth forward
            ' by one month.
            Do While True
                Counter = Counter + 1
                strMonth(0) = Counter
                ' For row n this is the start date moved n - 1 months; only the month name comes
                ' from it after the first row.
                dtMonth = DateAdd(DateInterval.Month, Counter - 1, cboStartDate.Value)
                strMonth(1) = MonthName(dtMonth.Month)
                If Counter = 1 Then
                    strMonth(2) = Format(dtMonth, "dd-MMM-yyyy")
                Else
                    ' strMonth(3) still holds the previous row's end because the array is reused,
                    ' so each row starts the day after the last one ended.
                    strMonth(2) = Format(DateAdd("d", 1, strMonth(3)), "dd-MMM-yyyy")
                End If
                dtMonth = DateAdd(DateInterval.Month, 1, dtMonth)
                ' One month on from the period start, minus a day, is the last day of that
                ' month-long period; for example 1 Feb 2024 gives 29 Feb 2024.
                dtMonth = DateAdd(DateInterval.Day, -1, dtMonth)
                ' The final period is clipped so it never runs past the chosen end date.
                If dtMonth > cboEndDate.Value Then
                    strMonth(3) = Format(cboEndDate.Value, "dd-MMM-yyyy")
                Else
                    strMonth(3) = Format(dtMonth, "dd-MMM-yyyy")
                End If
                dgMonths.Rows.Add(strMonth)
                ' Stops once the period end reaches or passes the end date, after adding the row
                ' for it.
                If dtMonth >= cboEndDate.Value Then
                    If dtMonth > cboEndDate.Value Then
                        stgBiaoDate = True
                    End If
                    Exit Sub
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Replaces both tables with new, empty named tables that have no columns. Other references to
    ''' the old table objects still point at the old data. defineColumn adds the columns straight
    ''' after this.
    ''' </summary>
    Private Sub clearData()
        dtblQuarter = Nothing
        dtblMonth = Nothing

        dtblQuarter = New DataTable("dtblQuarter")
        dtblMonth = New DataTable("dtblMonth")
    End Sub
    ''' <summary>
    ''' Starts a new quarter in insert mode and fills the pickers with the three months after the
    ''' last stored quarter. Example: a last QEndDate of 31 Mar 2024 gives start 1 Apr 2024, end 30
    ''' Jun 2024 (1 Jul minus a day) and report 31 Aug 2024 (1 Jul + 2 months minus a day).
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        intMode = EPSLibrary.FormMode.md_Insert
        Dim currentRow As Short = dgvQuarter.Rows.Count
        ' At most seven rows may exist before this; the description list is moved to the entry at
        ' the row count plus one.
        If currentRow < 7 Then
            cboDesc.SelectedIndex = (currentRow) + 1
        Else
            MsgBox(clsErrorMsg.strClsErrorMsgSMaxQuarter, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            blnChange = False
            Exit Sub
        End If
        Dim intReportDate, intStartDate, intEndDate As Date
        ' Reads the last row of dtblQuarter, not of the grid, so the table needs at least one row
        ' here.
        currentRow = dtblQuarter.Rows.Count - 1
        intStartDate = DateAdd("d", 1, Format(dtblQuarter.Rows(currentRow).Item("QEndDate"), "dd MMM yyyy"))
        cboStartDate.Text = Format(intStartDate, "dd MMM yyyy")
        intEndDate = DateAdd("m", 3, cboStartDate.Text)
        cboEndDate.Text = DateAdd("d", -1, intEndDate)
        intReportDate = DateAdd("m", 2, intEndDate)
        cboReportDate.Text = DateAdd("d", -1, intReportDate)
        ' These become the values the picker handlers restore when validation fails.
        dtStartDate = cboStartDate.Text
        dtEndDate = cboEndDate.Text
        currentRow = dtblQuarter.Rows.Count

        ' If the last quarter already reaches the fiscal end there is nothing left to split, so
        ' the month list is emptied rather than filled.
        If CDate(dtblQuarter.Rows(currentRow - 1).Item("QEndDate")) >= CDate(strFiscalEndDate) Then
            dgMonths.Rows.Clear()
        Else
            fnListMonth()
        End If
        intQuarterRow = intQuarterRow + 1
        intMonthRow = intMonthRow
        blnChange = True
        ' Swaps New for Add so the proposed quarter must be committed with btnAdd. The end picker
        ' is unlocked here and locked again when a row is clicked.
        btnNew.Visible = False
        btnAdd.Visible = True
        cboEndDate.Enabled = True
    End Sub
    ''' <summary>
    ''' Commits the pickers. The shared checks run in order: the end date must be the last day of
    ''' its month, start must be before end, report must be after end, and end must not pass the
    ''' fiscal end. Then Tag and intMode choose between insert and update. Each failure shows one
    ''' message and leaves the tables unchanged.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim strMonthName As String
        Dim strEndDate As String
        Dim intEndYear As Integer
        Dim intSelectedEndDateMonth As Short
        Dim intEndTempDay As Integer
        Dim dtEndDateDay As Integer
        ' Finds the month-end of the end date's month by building "01 <name> <year>" from
        ' frmFiscalYear.SelectMonth, adding a month and stepping back a day. Example: an end of 29
        ' Jun 2024 yields 30 Jun, the day numbers differ, and it is rejected.
        intSelectedEndDateMonth = DatePart("m", CDate(cboEndDate.Text))
        strMonthName = frmFiscalYear.SelectMonth(intSelectedEndDateMonth)
        intEndYear = DatePart("yyyy", CDate(cboEndDate.Text))
        strEndDate = Format(DateAdd("m", 1, CDate("01 " & strMonthName & " " & intEndYear)), "dd MMM yyyy")
        strEndDate = Format(DateAdd("d", -1, CDate(strEndDate)), "dd MMM yyyy")
        intEndTempDay = DatePart(DateInterval.Day, CDate(strEndDate))
        dtEndDateDay = DatePart(DateInterval.Day, CDate(cboEndDate.Text))
        If intEndTempDay <> dtEndDateDay Then
            MsgBox(clsErrorMsg.strClsErrorMsgSQEndNotFull, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        Else
            If CDate(cboStartDate.Text) >= CDate(cboEndDate.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgSFQEDGreaterFQSD, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                blnChange = False
                Exit Sub
            End If
            If CDate(cboReportDate.Text) <= CDate(cboEndDate.Text) Then
                MsgBox(clsErrorMsg.strClsErrorMsgSFQRDAfterFQED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                blnChange = False
                Exit Sub
            End If
            If CDate(cboEndDate.Text) > CDate(strFiscalEndDate) Then
                Dim strMsg As String = clsErrorMsg.strClsErrorMsgSFYREndDate(Format(CDate(strFiscalEndDate), "dd MMM yyyy"))
                MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                blnChange = False
                Exit Sub
            End If
            ' Tag is an Object, so these comparisons are late bound; a Tag other than 0 or 1 makes
            ' btnAdd do nothing after the shared checks.
            If Tag = 0 Then
                If intMode = EPSLibrary.FormMode.md_Insert Then
                    ' The first quarter of an empty grid goes through the helper that rebuilds
                    ' both tables from scratch; later ones are appended.
                    If dgvQuarter.Rows.Count = 0 Then
                        btnAddWhenIntModeZeroNRowZero()
                    Else
                        btnAddWhenIntModeOneNRowMoreThanOne()
                    End If
                    ' The grid is re-bound after each change so it shows the updated table, and
                    ' sorting is turned off.
                    dgvQuarter.DataSource = dtblQuarter
                    dgvQuarter.ClearSelection()
                    clsLibrary.NotAllowDGvSort(dgvQuarter)
                    btnAdd.Visible = False

                    btnNew.Visible = True
                    blnChange = False
                ElseIf intMode = EPSLibrary.FormMode.md_Update Then
                    Dim intCurrentRow As Integer
                    intCurrentRow = dgvQuarter.CurrentRow.Index
                    If intCurrentRow > 0 Then
                        ' Below the row described as "Quarter 1", the new end date must not be
                        ' earlier than that row's report date. Below any other row, the new report
                        ' date must not be earlier than the previous report date.
                        If dgvQuarter.Rows(intCurrentRow - 1).Cells("QDesc").Value = "Quarter 1" Then
                            If (CDate(cboEndDate.Text) < CDate(dgvQuarter.Rows(intCurrentRow - 1).Cells("QReportDate").Value)) Then
                                MsgBox(clsErrorMsg.strClsErrorMsgSFQRDAfterFQED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                                blnChange = False
                                Exit Sub
                            End If
                        Else
                            If (CDate(cboReportDate.Text) < CDate(dgvQuarter.Rows(intCurrentRow - 1).Cells("QReportDate").Value)) Then
                                MsgBox(clsErrorMsg.strClsErrorMsgSFQRDGreaterPFQRD, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                                blnChange = False
                                Exit Sub
                            End If
                        End If

                    Else
                        ' The first row has no row above it, so only report after end is checked.
                        If CDate(cboEndDate.Text) >= CDate(cboReportDate.Text) Then
                            MsgBox(clsErrorMsg.strClsErrorMsgSFQRDAfterFQED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                            blnChange = False
                            Exit Sub
                        End If
                    End If
                    ' Only the last quarter in the table can have its dates rewritten. When the
                    ' description names an earlier quarter, just the QReportDate of the first row
                    ' with that QDesc is changed.
                    intCurrentRow = dtblQuarter.Rows.Count - 1
                    If cboDesc.Text <> dtblQuarter.Rows(intCurrentRow).Item("QDesc") Then
                        For Each dtblRow As DataRow In dtblQuarter.Rows
                            If dtblRow.Item("QDesc") = cboDesc.Text Then
                                dtblRow.Item("QReportDate") = cboReportDate.Text
                                Exit For
                            End If
                        Next

                    Else
                        btnAddEdit()
                    End If
                    dgvQuarter.DataSource = dtblQuarter
                    blnChange = False
                    btnNew.Visible = True
                    btnAdd.Visible = False
                    btnDelete.Visible = False
                End If
            ElseIf Tag = 1 Then
                If intMode = EPSLibrary.FormMode.md_Insert Then
                    Dim strMsg As String
                    If CDate(cboEndDate.Text) > CDate(strFiscalEndDate) Then
                        strMsg = clsErrorMsg.strClsErrorMsgSFYREndDate(Format(CDate(strFiscalEndDate), "dd MMM yyyy"))
                        MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        cboEndDate.Text = Me.dtEndDate
                        blnChange = False
                        Exit Sub
                    Else
                        If dgvQuarter.Rows.Count = 0 Then
                            btnAddWhenIntModeZeroNRowZero()
                        Else
                            btnAddWhenIntModeOneNRowMoreThanOne()
                        End If
                        dgvQuarter.DataSource = dtblQuarter
                        dgvQuarter.ClearSelection()
                        clsLibrary.NotAllowDGvSort(dgvQuarter)
                        btnAdd.Visible = False

                        btnNew.Visible = True
                        blnChange = False
                    End If
                ElseIf intMode = EPSLibrary.FormMode.md_Update Then
                    Dim intCurrentRow As Integer
                    intCurrentRow = dgvQuarter.CurrentRow.Index
                    If intCurrentRow > 0 Then
                        If dgvQuarter.Rows(intCurrentRow - 1).Cells("QDesc").Value = "Quarter 1" Then
                            If (CDate(cboEndDate.Text) < CDate(dgvQuarter.Rows(intCurrentRow - 1).Cells("QReportDate").Value)) Then
                                MsgBox(clsErrorMsg.strClsErrorMsgSFQRDAfterFQED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                                blnChange = False
                                Exit Sub
                            End If
                        Else
                            If (CDate(cboReportDate.Text) < CDate(dgvQuarter.Rows(intCurrentRow - 1).Cells("QReportDate").Value)) Then
                                MsgBox(clsErrorMsg.strClsErrorMsgSFQRDGreaterPFQRD, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                                blnChange = False
                                Exit Sub
                            End If
                        End If

                    Else
                        If CDate(cboEndDate.Text) >= CDate(cboReportDate.Text) Then
                            MsgBox(clsErrorMsg.strClsErrorMsgSFQRDAfterFQED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                            blnChange = False
                            Exit Sub
                        End If
                    End If
                    intCurrentRow = dgvQuarter.CurrentRow.Index
                    dtblQuarter.Rows(intCurrentRow).Item("QReportDate") = cboReportDate.Text
                    dgvQuarter.DataSource = dtblQuarter
                    dgvQuarter.ClearSelection()
                    ' Binds dgvMonth to an empty month table, which clears the month display.
                    Call tempMonth(0)
                    blnChange = False
                    ' New is offered again only when intMaxID equals intCurrentFiscalYearID.
                    If intMaxID = intCurrentFiscalYearID Then
                        btnNew.Visible = True
                    Else
                        btnNew.Visible = False
                    End If
                    btnAdd.Visible = False
                    btnDelete.Visible = False

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the last quarter from the pickers and lines up its stored months with the rows now
    ''' listed in dgMonths. Stored months are updated in date order, and any surplus is deleted or
    ''' missing ones appended. QDays is inclusive: 1 Apr to 30 Jun is a DateDiff of 90 days, plus 1
    ''' gives 91.
    ''' </summary>
    Private Sub btnAddEdit()

        Dim strMsg As String
        If CDate(cboEndDate.Text) > CDate(strFiscalEndDate) Then
            strMsg = clsErrorMsg.strClsErrorMsgSFYREndDate(Format(CDate(strFiscalEndDate), "dd MMM yyyy"))
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            cboEndDate.Text = Me.dtEndDate
            blnChange = False
            Exit Sub
        End If

        Dim intCurrentRow As Integer
        ' The last grid index is used as the last table row index, which assumes the grid shows
        ' every table row in order.
        intCurrentRow = dgvQuarter.Rows.Count - 1
        Dim intDays As Integer = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        With dtblQuarter

            .Rows(intCurrentRow).Item("QID") = (.Rows(intCurrentRow).Item("QID"))
            .Rows(intCurrentRow).Item("QOriID") = (.Rows(intCurrentRow).Item("QOriID"))
            .Rows(intCurrentRow).Item("QDesc") = (.Rows(intCurrentRow).Item("QDesc"))
            .Rows(intCurrentRow).Item("QYID") = (.Rows(intCurrentRow).Item("QYID"))
            .Rows(intCurrentRow).Item("QStartDate") = cboStartDate.Text
            .Rows(intCurrentRow).Item("QEndDate") = cboEndDate.Text
            .Rows(intCurrentRow).Item("QDays") = intDays
            .Rows(intCurrentRow).Item("QReportDate") = cboReportDate.Text
        End With

        Dim foundRowsMonth() As DataRow
        ' Filters the months by the quarter's QID and sorts them by MStartDate, so found row i
        ' pairs with listed row i.
        foundRowsMonth = dtblMonth.Select("MQuarterID = " & dgvQuarter.Rows(intCurrentRow).Cells("QID").Value & "", "MStartDate") ' Use the Select method to find all rows matching the search.

        '1 First check for the new year
        If foundRowsMonth.Length > dgMonths.Rows.Count Then
            ' More months are stored than listed, so the first ones take the listed dates and the
            ' surplus is removed below.
            For lngCounter1 As Short = 0 To dgMonths.Rows.Count - 1
                intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(lngCounter1).Cells(2).Value), CDate(dgMonths.Rows(lngCounter1).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                foundRowsMonth(lngCounter1).Item("MID") = foundRowsMonth(lngCounter1).Item("MID")
                foundRowsMonth(lngCounter1).Item("MOriID") = foundRowsMonth(lngCounter1).Item("MOriID") 'update the data into month dataset
                foundRowsMonth(lngCounter1).Item("MDesc") = foundRowsMonth(lngCounter1).Item("MDesc")
                foundRowsMonth(lngCounter1).Item("MYID") = foundRowsMonth(lngCounter1).Item("MYID")
                foundRowsMonth(lngCounter1).Item("MQuarterID") = foundRowsMonth(lngCounter1).Item("MQuarterID")
                foundRowsMonth(lngCounter1).Item("MStartDate") = dgMonths.Rows(lngCounter1).Cells(2).Value
                foundRowsMonth(lngCounter1).Item("MEndDate") = dgMonths.Rows(lngCounter1).Cells(3).Value
                foundRowsMonth(lngCounter1).Item("MDays") = intDays
            Next
            ' Surplus count. Example: 5 stored against 3 listed gives 2, so the months at found
            ' positions 3 and 4 are deleted by MID. With exactly 1 surplus, the else branch
            ' deletes the last found month.
            Dim dataNo As Short = foundRowsMonth.Length - dgMonths.Rows.Count
            If dataNo > 1 Then
                For index As Integer = (foundRowsMonth.Length - dataNo) To foundRowsMonth.Length - 1 'To remove additional dup sdata in month data set
                    Dim strID As String = foundRowsMonth(index).Item("MID") 'get the latest id
                    ' Walks backwards so that removing a row does not shift the rows still to be
                    ' visited.
                    For intCounter1 As Short = dtblMonth.Rows.Count - 1 To 0 Step -1
                        If dtblMonth.Rows(intCounter1).Item("MID") = strID Then
                            dtblMonth.Rows(intCounter1).Delete() 'To remove additional dup sdata in month data set
                        End If
                    Next
                Next
            Else
                Dim strID As String = foundRowsMonth(foundRowsMonth.Length - 1).Item("MID") 'get the latest id
                For intCounter1 As Short = dtblMonth.Rows.Count - 1 To 0 Step -1
                    If dtblMonth.Rows(intCounter1).Item("MID") = strID Then
                        dtblMonth.Rows(intCounter1).Delete() 'To remove additional dup sdata in month data set
                    End If
                Next
            End If
        ElseIf foundRowsMonth.Length = dgMonths.Rows.Count Then  'the same year
            ' Counts match, so each stored month simply takes the dates and inclusive day count of
            ' its listed row.
            For lngCounter2 As Short = 0 To dgMonths.Rows.Count - 1
                intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(lngCounter2).Cells(2).Value), CDate(dgMonths.Rows(lngCounter2).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                foundRowsMonth(lngCounter2).Item("MID") = foundRowsMonth(lngCounter2).Item("MID")
                foundRowsMonth(lngCounter2).Item("MOriID") = foundRowsMonth(lngCounter2).Item("MOriID") 'update the data into month dataset
                foundRowsMonth(lngCounter2).Item("MDesc") = foundRowsMonth(lngCounter2).Item("MDesc")
                foundRowsMonth(lngCounter2).Item("MYID") = foundRowsMonth(lngCounter2).Item("MYID")
                foundRowsMonth(lngCounter2).Item("MQuarterID") = foundRowsMonth(lngCounter2).Item("MQuarterID")
                foundRowsMonth(lngCounter2).Item("MStartDate") = dgMonths.Rows(lngCounter2).Cells(2).Value
                foundRowsMonth(lngCounter2).Item("MEndDate") = dgMonths.Rows(lngCounter2).Cells(3).Value
                foundRowsMonth(lngCounter2).Item("MDays") = intDays
            Next
        Else                                                                    'year earlier
            ' Fewer months are stored than listed: the stored ones are updated first, then one row
            ' is added for each extra listed month.
            For lngCounter3 As Short = 0 To foundRowsMonth.Length - 1
                intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(lngCounter3).Cells(2).Value), CDate(dgMonths.Rows(lngCounter3).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                foundRowsMonth(lngCounter3).Item("MID") = foundRowsMonth(lngCounter3).Item("MID")
                foundRowsMonth(lngCounter3).Item("MOriID") = foundRowsMonth(lngCounter3).Item("MOriID") 'update the data into month dataset
                foundRowsMonth(lngCounter3).Item("MDesc") = foundRowsMonth(lngCounter3).Item("MDesc")
                foundRowsMonth(lngCounter3).Item("MYID") = foundRowsMonth(lngCounter3).Item("MYID")
                foundRowsMonth(lngCounter3).Item("MQuarterID") = foundRowsMonth(lngCounter3).Item("MQuarterID")
                foundRowsMonth(lngCounter3).Item("MStartDate") = dgMonths.Rows(lngCounter3).Cells(2).Value
                foundRowsMonth(lngCounter3).Item("MEndDate") = dgMonths.Rows(lngCounter3).Cells(3).Value
                foundRowsMonth(lngCounter3).Item("MDays") = intDays
            Next
            With dtblMonth
                For eCounter As Short = foundRowsMonth.Length To dgMonths.Rows.Count - 1
                    intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(eCounter).Cells(2).Value), CDate(dgMonths.Rows(eCounter).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    ' The new row's index is the current row count, so its MID is "m" followed by
                    ' that count plus one; with 10 rows the new month becomes "m11".
                    intMonthRow = dtblMonth.Rows.Count
                    .Rows.Add()
                    .Rows(intMonthRow).Item("MID") = "m" & intMonthRow + 1
                    .Rows(intMonthRow).Item("MOriID") = "" 'update the data into month data set
                    .Rows(intMonthRow).Item("MDesc") = dgMonths.Rows(eCounter).Cells(1).Value
                    .Rows(intMonthRow).Item("MYID") = "y1"
                    ' The new month is tied to the quarter selected in the grid, not to the last
                    ' table row.
                    .Rows(intMonthRow).Item("MQuarterID") = dgvQuarter.CurrentRow.Cells("QID").Value
                    .Rows(intMonthRow).Item("MStartDate") = dgMonths.Rows(eCounter).Cells(2).Value
                    .Rows(intMonthRow).Item("MEndDate") = dgMonths.Rows(eCounter).Cells(3).Value
                    .Rows(intMonthRow).Item("MDays") = intDays
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Adds the very first quarter. defineColumn rebuilds both tables empty, so anything they held
    ''' before is dropped. Row 0 gets QID intQuarterRow + 1, and one month row is added for each
    ''' listed month, tied to that QID.
    ''' </summary>
    Private Sub btnAddWhenIntModeZeroNRowZero()
        Dim intCurrentRow As Short
        Dim intDays As Integer
        Call defineColumn()
        intDays = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        With dtblQuarter
            .Rows.Add()
            .Rows(0).Item("QID") = intQuarterRow + 1
            .Rows(0).Item("QOriID") = ""
            .Rows(0).Item("QDesc") = cboDesc.Text
            .Rows(0).Item("QYID") = "y1"
            .Rows(0).Item("QStartDate") = cboStartDate.Text
            .Rows(0).Item("QEndDate") = cboEndDate.Text
            .Rows(0).Item("QDays") = intDays
            .Rows(0).Item("QReportDate") = cboReportDate.Text
        End With
        With dtblMonth
            For intCurrentRow = 0 To dgMonths.Rows.Count - 1
                ' Passing the index puts it in the first column, MID, which is overwritten just
                ' below. Because the table was just emptied, the new row's index equals the loop
                ' counter.
                .Rows.Add(intCurrentRow)
                intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(intCurrentRow).Cells(2).Value), CDate(dgMonths.Rows(intCurrentRow).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                ' Month IDs follow intMonthRow, which rises by one per month. Starting from 0 they
                ' are m1, m2 and m3, but they continue from whatever value the counter already
                ' holds.
                .Rows(intCurrentRow).Item("MID") = "m" & intMonthRow + 1
                .Rows(intCurrentRow).Item("MOriID") = ""
                .Rows(intCurrentRow).Item("MDesc") = dgMonths.Rows(intCurrentRow).Cells(1).Value
                .Rows(intCurrentRow).Item("MYID") = "y1"
                .Rows(intCurrentRow).Item("MQuarterID") = dtblQuarter.Rows(0).Item("QID")
                .Rows(intCurrentRow).Item("MStartDate") = dgMonths.Rows(intCurrentRow).Cells(2).Value
                .Rows(intCurrentRow).Item("MEndDate") = dgMonths.Rows(intCurrentRow).Cells(3).Value
                .Rows(intCurrentRow).Item("MDays") = intDays
                intMonthRow = intMonthRow + 1
            Next
        End With
    End Sub
    ''' <summary>
    ''' Appends a quarter after existing ones, unless the last stored quarter already ends on or
    ''' after the fiscal end, in which case the saved end date is put back and nothing is added. The
    ''' new QID is the old row count plus one, so with 2 quarters the new row at index 2 gets QID 3.
    ''' </summary>
    Private Sub btnAddWhenIntModeOneNRowMoreThanOne()
        Dim intCurrentRow As Short = dtblQuarter.Rows.Count - 1
        Dim intDays As Integer
        Dim intFocus, intFocusQuarterRow As Short
        If CDate(dtblQuarter.Rows(intCurrentRow).Item("QEndDate")) >= CDate(strFiscalEndDate) Then
            Dim strMsg As String = clsErrorMsg.strClsErrorMsgSFYREndDate(Format(CDate(strFiscalEndDate), "dd MMM yyyy"))
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            cboEndDate.Text = Me.dtEndDate
            blnChange = False
        Else
            intDays = DateDiff(DateInterval.Day, cboStartDate.Value, cboEndDate.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
            With dtblQuarter
                intQuarterRow = .Rows.Count
                .Rows.Add()
                .Rows(intQuarterRow).Item("QID") = intQuarterRow + 1
                .Rows(intQuarterRow).Item("QOriID") = ""
                .Rows(intQuarterRow).Item("QDesc") = cboDesc.Text
                .Rows(intQuarterRow).Item("QYID") = "y1"
                .Rows(intQuarterRow).Item("QStartDate") = cboStartDate.Text
                .Rows(intQuarterRow).Item("QEndDate") = cboEndDate.Text
                .Rows(intQuarterRow).Item("QDays") = intDays
                .Rows(intQuarterRow).Item("QReportDate") = cboReportDate.Text
            End With
            With dtblMonth
                For intCurrentRow = 0 To dgMonths.Rows.Count - 1
                    ' intFocus is the row count before the add, which is the index Rows.Add gives
                    ' the new row.
                    intFocus = dtblMonth.Rows.Count
                    intFocusQuarterRow = dtblQuarter.Rows.Count
                    .Rows.Add(intFocus)
                    intDays = DateDiff(DateInterval.Day, CDate(dgMonths.Rows(intCurrentRow).Cells(2).Value), CDate(dgMonths.Rows(intCurrentRow).Cells(3).Value), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    ' For the first month, intMonthRow is set to the new row's index. Example:
                    ' with 6 months already stored, the new row is index 6, so its MID is "m7" and
                    ' the next month becomes "m8".
                    If intCurrentRow = 0 Then
                        intMonthRow = .Rows.Count - 1
                        .Rows(intFocus).Item("MID") = "m" & intMonthRow + 1
                        .Rows(intFocus).Item("MOriID") = ""
                        .Rows(intFocus).Item("MDesc") = dgMonths.Rows(intCurrentRow).Cells(1).Value
                        .Rows(intFocus).Item("MYID") = "y1"
                        ' Each new month points at the QID of the quarter just appended, the last
                        ' row of dtblQuarter.
                        .Rows(intFocus).Item("MQuarterID") = dtblQuarter.Rows(intFocusQuarterRow - 1).Item("QID")
                        .Rows(intFocus).Item("MStartDate") = dgMonths.Rows(intCurrentRow).Cells(2).Value
                        .Rows(intFocus).Item("MEndDate") = dgMonths.Rows(intCurrentRow).Cells(3).Value
                        .Rows(intFocus).Item("MDays") = intDays
                        intMonthRow = intMonthRow + 1
                    Else
                        .Rows(intFocus).Item("MID") = "m" & intMonthRow + 1
                        .Rows(intFocus).Item("MOriID") = ""
                        .Rows(intFocus).Item("MDesc") = dgMonths.Rows(intCurrentRow).Cells(1).Value
                        .Rows(intFocus).Item("MYID") = "y1"
                        .Rows(intFocus).Item("MQuarterID") = dtblQuarter.Rows(intFocusQuarterRow - 1).Item("QID")
                        .Rows(intFocus).Item("MStartDate") = dgMonths.Rows(intCurrentRow).Cells(2).Value
                        .Rows(intFocus).Item("MEndDate") = dgMonths.Rows(intCurrentRow).Cells(3).Value
                        .Rows(intFocus).Item("MDays") = intDays
                        intMonthRow = intMonthRow + 1
                    End If
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds a fresh table with the same columns as dtblMonth and binds it to dgvMonth. With 1, it
    ''' copies the months of the clicked quarter; with 0, it stays empty and clears the display.
    ''' Values are copied by column position, so both tables must keep the column order set in
    ''' defineColumn.
    ''' </summary>
    Sub tempMonth(ByVal intSituation As Short)
        Dim monthDataSet As New DataTable
        Dim monthRow As Short
        With monthDataSet
            .Columns.Add("MID", GetType(String))
            .Columns.Add("MOriID", GetType(String))
            .Columns.Add("MDesc", GetType(String))
            .Columns.Add("MYID", GetType(String))
            .Columns.Add("MQuarterID", GetType(Integer))
            .Columns.Add("MStartDate", GetType(DateTime))
            .Columns.Add("MEndDate", GetType(DateTime))
            .Columns.Add("MDays", GetType(Integer))
        End With
        ' The Tag 0 and Tag 1 branches copy the same rows; any other Tag copies nothing.
        If intSituation = 1 Then
            If Tag = 0 Then
                For Each row As DataRow In dtblMonth.Rows
                    ' Cell 0 of the quarter grid is the QID column, the first column added by
                    ' defineColumn.
                    If row.Item("MQuarterID") = dgvQuarter.CurrentRow.Cells(0).Value Then
                        monthRow = monthDataSet.Rows.Count
                        monthDataSet.Rows.Add()
                        monthDataSet.Rows(monthRow).Item(0) = row.Item(0)
                        monthDataSet.Rows(monthRow).Item(1) = row.Item(1)
                        monthDataSet.Rows(monthRow).Item(2) = row.Item(2)
                        monthDataSet.Rows(monthRow).Item(3) = row.Item(3)
                        monthDataSet.Rows(monthRow).Item(4) = row.Item(4)
                        monthDataSet.Rows(monthRow).Item(5) = row.Item(5)
                        monthDataSet.Rows(monthRow).Item(6) = row.Item(6)
                        monthDataSet.Rows(monthRow).Item(7) = row.Item(7)
                    End If
                Next
            ElseIf Tag = 1 Then
                For Each row As DataRow In dtblMonth.Rows
                    If row.Item("MQuarterID") = dgvQuarter.CurrentRow.Cells(0).Value Then

                        monthRow = monthDataSet.Rows.Count
                        monthDataSet.Rows.Add()
                        monthDataSet.Rows(monthRow).Item(0) = row.Item(0)
                        monthDataSet.Rows(monthRow).Item(1) = row.Item(1)
                        monthDataSet.Rows(monthRow).Item(2) = row.Item(2)
                        monthDataSet.Rows(monthRow).Item(3) = row.Item(3)
                        monthDataSet.Rows(monthRow).Item(4) = row.Item(4)
                        monthDataSet.Rows(monthRow).Item(5) = row.Item(5)
                        monthDataSet.Rows(monthRow).Item(6) = row.Item(6)
                        monthDataSet.Rows(monthRow).Item(7) = row.Item(7)

                    End If
                Next
            End If
        End If
        dgvMonth.DataSource = monthDataSet
        clsLibrary.NotAllowDGvSort(dgvMonth)
    End Sub
    ''' <summary>
    ''' Recreates both tables through clearData and then adds the columns. It must run before any
    ''' row is added, because the new tables start with no columns. Other code reads quarter cell 0
    ''' as QID and cell 1 as QOriID, and tempMonth copies by position, so the column order matters.
    ''' </summary>
    Sub defineColumn()
        Call clearData()
        With dtblQuarter
            .Columns.Add("QID", GetType(Integer))
            .Columns.Add("QOriID", GetType(String))
            .Columns.Add("QDesc", GetType(String))
            .Columns.Add("QYID", GetType(String))
            .Columns.Add("QStartDate", GetType(DateTime))
            .Columns.Add("QEndDate", GetType(DateTime))
            .Columns.Add("QDays", GetType(Integer))
            .Columns.Add("QReportDate", GetType(DateTime))
        End With
        With dtblMonth
            .Columns.Add("MID", GetType(String))
            .Columns.Add("MOriID", GetType(String))
            .Columns.Add("MDesc", GetType(String))
            .Columns.Add("MYID", GetType(String))
            .Columns.Add("MQuarterID", GetType(Integer))
            .Columns.Add("MStartDate", GetType(DateTime))
            .Columns.Add("MEndDate", GetType(DateTime))
            .Columns.Add("MDays", GetType(Integer))
        End With
    End Sub
    ''' <summary>
    ''' Loads the clicked quarter into the pickers, lists its months and shows its stored months. It
    ''' also sets insert/update buttons by rule: delete is never offered on the first row, and in
    ''' the Tag 1 flow with a non-empty strFDouble only when lblED is earlier than the row's end
    ''' date.
    ''' </summary>
    Private Sub dgvQuarter_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQuarter.CellClick
        If blnAllowDelete Then
            If dgvQuarter.CurrentRow.Index > 0 Then
                If Tag = 0 Then
                    btnDelete.Visible = True
                Else
                    If strFDouble = "" Then
                        btnDelete.Visible = True
                    ElseIf CDate(lblED.Text) < dgvQuarter.CurrentRow.Cells("QEndDate").Value Then
                        btnDelete.Visible = True
                    Else
                        btnDelete.Visible = False
                    End If
                End If
            Else
                btnDelete.Visible = False
            End If
            btnAdd.Visible = True
            btnNew.Visible = True
        Else
            btnDelete.Visible = False
            btnNew.Visible = False
            btnAdd.Visible = False
        End If
        ' Any row click switches to update mode, so the next btnAdd edits rather than inserts.
        intMode = EPSLibrary.FormMode.md_Update
        With dgvQuarter.CurrentRow
            cboStartDate.Text = clsLibrary.formatDate(.Cells("QStartDate").Value)
            cboEndDate.Text = .Cells("QEndDate").Value
            cboReportDate.Text = .Cells("QReportDate").Value
            cboDesc.Text = .Cells("QDesc").Value
            Call fnListMonth()
        End With
        ' The end date cannot be changed on an existing row; only btnNew unlocks it.
        cboEndDate.Enabled = False
        ' Runs after fnListMonth, so dgMonths shows the range in the pickers while dgvMonth shows
        ' the stored months of this quarter.
        tempMonth(1)

    End Sub
    ''' <summary>
    ''' Runs after each DataSource assignment: it hides the ID columns and QDays, and labels and
    ''' centres the date columns.
    ''' </summary>
    Private Sub dgvQuarter_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvQuarter.DataBindingComplete
        With dgvQuarter
            .Columns("QID").Visible = False
            .Columns("QOriID").Visible = False
            .Columns("QYID").Visible = False
            .Columns("QDays").Visible = False
            .Columns("QDesc").HeaderText = "Quarter"
            .Columns("QDesc").Width = 85
            .Columns("QStartDate").HeaderText = "Start Date"
            .Columns("QStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QEndDate").HeaderText = "End Date"
            .Columns("QEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QReportDate").HeaderText = "Report Date"
            .Columns("QReportDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Same setup for the month grid; here the day count stays visible and is right-aligned.
    ''' </summary>
    Private Sub dgvMonth_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvMonth.DataBindingComplete
        With dgvMonth
            .Columns("MID").Visible = False
            .Columns("MOriID").Visible = False
            .Columns("MYID").Visible = False
            .Columns("MQuarterID").Visible = False
            .Columns("MDesc").HeaderText = "Month"
            .Columns("MDesc").Width = 85
            .Columns("MStartDate").HeaderText = "Start Date"
            .Columns("MStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MEndDate").HeaderText = "End Date"
            .Columns("MEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MDays").HeaderText = "No Of Days"
            .Columns("MDays").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub
    ''' <summary>
    ''' With a pending change, answering Yes to the prompt keeps the form open. Otherwise it closes,
    ''' but only when Tag is 0 or 1.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If blnChange = True Then
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        If Tag = 0 Then 'from add new entry
            Me.Close()
        ElseIf Tag = 1 Then 'from edit
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' A quarter that is still being entered (blnChange set) must be added or cancelled before
    ''' saving. The Tag then picks the wording of the confirm prompt.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If blnChange Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSaveQuarter, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf Tag = 0 Then
            cmdSaveDetail(clsYesNo.strClsYesNoNewQuarter)
        ElseIf Tag = 1 Then
            cmdSaveDetail(clsYesNo.strClsYesNoChanges)
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, the last table row's QEndDate must equal the fiscal end exactly.
    ''' Example: a fiscal end of 31 Dec with a last quarter ending 30 Sep is refused with a message.
    ''' </summary>
    Private Sub cmdSaveDetail(strMsg As String)
        If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
            If (dgvQuarter.Rows.Count) > 0 Then
                Dim currentRow As Short = dtblQuarter.Rows.Count - 1
                If CDate(dtblQuarter.Rows(currentRow).Item("QEndDate")) <> CDate(strFiscalEndDate) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSLastQuarSameFED, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Else
                    blnChange = False
                    ' A dialog is closed, not disposed, so its public tables stay readable; under
                    ' Mono a hidden dialog leaves the menu disabled. Tag 123 matches neither the 0
                    ' flow nor the 1 flow.
                    Me.Tag = 123
                    Me.Close()
                End If
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgSNoQuarAndMonth, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes only the last quarter: the clicked row's QID (cell 0) must be at least the QID of
    ''' the last grid row. Its months are removed by MQuarterID before the quarter row itself, and
    ''' the counters are then reset from the remaining row counts.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Tag = 0 Then
            If MsgBox(clsYesNo.strClsYesNoDeleteQuarter, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Dim intLatestQuartEndRow As Short = dgvQuarter.Rows.Count - 1
                If dgvQuarter.CurrentRow.Cells(0).Value >= dgvQuarter.Rows(intLatestQuartEndRow).Cells(0).Value Then
                    For lntCounter As Short = dtblMonth.Rows.Count - 1 To 0 Step -1
                        If dtblMonth.Rows(lntCounter).Item("MQuarterID") = dgvQuarter.CurrentRow.Cells(0).Value Then
                            dtblMonth.Rows(lntCounter).Delete()
                        End If
                    Next
                    dtblQuarter.Rows(intLatestQuartEndRow).Delete()
                    intQuarterRow = dtblQuarter.Rows.Count
                    intMonthRow = dtblMonth.Rows.Count + 1
                    ' The Tag 0 flow drops dgvMonth's columns; the Tag 1 paths instead bind an
                    ' empty table through tempMonth(0).
                    dgvMonth.Columns.Clear()
                    btnDelete.Visible = False
                    btnAdd.Visible = False
                    btnNew.Visible = True
                    blnChange = False
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgSDeleteLatestFQuarter, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    btnDelete.Visible = False
                    btnAdd.Visible = False
                    btnNew.Visible = True
                    blnChange = False
                End If
            Else
                btnDelete.Visible = False
                btnAdd.Visible = False
                blnChange = False
                btnNew.Visible = True
            End If
        ElseIf Tag = 1 Then
            ' An empty strFDouble needs only the matching year IDs and the last-quarter rule; no
            ' database checks are run.
            If strFDouble = "" Then
                If intMaxID = intCurrentFiscalYearID Then
                    Dim intLatestQuartEndRow As Short = dgvQuarter.Rows.Count - 1
                    If dgvQuarter.CurrentRow.Cells(0).Value >= dgvQuarter.Rows(intLatestQuartEndRow).Cells(0).Value Then
                        For lntCounter As Short = dtblMonth.Rows.Count - 1 To 0 Step -1
                            If dtblMonth.Rows(lntCounter).Item("MQuarterID") = dgvQuarter.CurrentRow.Cells(0).Value Then
                                dtblMonth.Rows(lntCounter).Delete()
                            End If
                        Next
                        dtblQuarter.Rows(intLatestQuartEndRow).Delete()
                        intQuarterRow = dtblQuarter.Rows.Count
                        intMonthRow = dtblMonth.Rows.Count + 1

                        Call tempMonth(0)
                        dgvQuarter.DataSource = dtblQuarter
                        dgvQuarter.ClearSelection()
                        btnDelete.Visible = False
                        btnAdd.Visible = False
                        btnNew.Visible = True
                        blnChange = False
                    Else
                        MsgBox(clsErrorMsg.strClsErrorMsgSDeleteLatestFQuarter, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        btnDelete.Visible = False
                        btnAdd.Visible = False
                        btnNew.Visible = True
                        blnChange = False
                    End If
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgSLFYRLFQ, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    btnDelete.Visible = False
                    btnAdd.Visible = False
                    btnNew.Visible = True
                    blnChange = False
                End If
            Else
                ' With a non-empty strFDouble, the quarter must also pass btnValidation's database
                ' checks before anything is removed.
                If blnAllowDelete Then
                    If intMaxID = intCurrentFiscalYearID Then
                        Dim intLatestQuartEndRow As Short = dgvQuarter.Rows.Count - 1
                        If dgvQuarter.CurrentRow.Cells(0).Value >= dgvQuarter.Rows(intLatestQuartEndRow).Cells(0).Value Then 'selected delete previous quarter row value >= latest quarter row value
                            ' Passes the quarter's QID and QOriID, cells 0 and 1 in defineColumn
                            ' order.
                            If Not btnValidation(dgvQuarter.CurrentRow.Cells(0).Value, dgvQuarter.CurrentRow.Cells(1).Value) Then Exit Sub
                            For lntCounter As Short = dtblMonth.Rows.Count - 1 To 0 Step -1
                                If dtblMonth.Rows(lntCounter).Item("MQuarterID") = dgvQuarter.CurrentRow.Cells(0).Value Then
                                    dtblMonth.Rows(lntCounter).Delete()
                                End If
                            Next
                            ' An empty QOriID leaves deletion and New available. Otherwise
                            ' blnAllowDelete is cleared, so the next row click hides every button.
                            If dgvQuarter.CurrentRow.Cells("QOriID").Value = "" Then
                                blnAllowDelete = True
                                btnNew.Visible = True
                            Else
                                blnAllowDelete = False
                                btnNew.Visible = False
                            End If
                            dtblQuarter.Rows(intLatestQuartEndRow).Delete()

                            intQuarterRow = dtblQuarter.Rows.Count
                            intMonthRow = dtblMonth.Rows.Count + 1

                            Call tempMonth(0)
                            dgvQuarter.DataSource = dtblQuarter
                            dgvQuarter.ClearSelection()
                            btnDelete.Visible = False
                            btnAdd.Visible = False

                            blnChange = False
                        Else
                            MsgBox(clsErrorMsg.strClsErrorMsgSDeleteLatestFQuarter, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                            btnDelete.Visible = False
                            btnAdd.Visible = False
                            btnNew.Visible = True
                            blnChange = False
                        End If
                    Else
                        MsgBox(clsErrorMsg.strClsErrorMsgSLFYRLFQ, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        btnDelete.Visible = False
                        btnAdd.Visible = False
                        btnNew.Visible = True
                        blnChange = False
                    End If
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgSQNotAllowDelQtr, MsgBoxStyle.Exclamation, strErrorMsgTitle)

                    blnChange = False
                    btnNew.Visible = False
                    btnDelete.Visible = False
                    btnAdd.Visible = False
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Counts OperationProfitOrLoss rows and then AdjOnEarning rows that carry this QuarterId. The
    ''' first non-zero count shows its own message and returns False; True means both counts are
    ''' zero.
    ''' </summary>
    Private Function checkDependencyQuarter(intOdj As Integer) As Boolean
        Dim intCount As Integer
        Dim strSQL As String
        'check from operationprofitorloss
        strSQL = "SELECT COUNT(ID) FROM OperationProfitOrLoss WHERE QuarterId = " & intOdj
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFQRPnL, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        'check from adjonearning
        strSQL = "SELECT COUNT(ID) FROM AdjOnEarning WHERE QuarterId = " & intOdj
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSFQRAdjust, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function 'check dependency when delete quarter
    ''' <summary>
    ''' Same two tables, matched by MonthId against every PeriodMonth Id of the given quarter. The
    ''' month and year are used only in the message text.
    ''' </summary>
    Private Function checkDependencyMonth(intObj As Integer, strMonth As String, strYear As String) As Boolean 'check dependency when delete the monthdata
        Dim intCount As Integer
        Dim strSQL As String

        'check from operationprofitorloss
        strSQL = "SELECT COUNT(ID) FROM OperationProfitOrLoss WHERE MonthId In (SELECT Id From PeriodMonth WHERE  QuarterId = " & intObj & ")"
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            Dim strMsg As String = clsErrorMsg.strClsErrorMsgSFPnlAdjust(strMonth, strYear, "net profit and loss data entry")
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        'check from adjonearning
        strSQL = "SELECT COUNT(ID) FROM AdjOnEarning WHERE MonthId In (SELECT Id From PeriodMonth WHERE  QuarterId = " & intObj & ")"
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            Dim strMsg As String = clsErrorMsg.strClsErrorMsgSFPnlAdjust(strMonth, strYear, "other EPS adjustment on earnings")
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Sums DividentAmt for the quarter in one of three tables chosen by strType. The IIf
    ''' expression yields the sum when it is positive and 0 otherwise, so only a positive total
    ''' blocks the delete.
    ''' </summary>
    Private Function checkExpenses(strType As String, intID As Integer) As Boolean
        Dim intCount As Integer
        Dim strSQL As String = ""
        Select Case strType
            Case "Dividend"
                strSQL = "SELECT IIf(SUM(DividentAmt) > 0, SUM(DividentAmt) , 0) FROM DivPaymentPSMonthly WHERE  QuarterId = " & intID
            Case "Interest"
                strSQL = "SELECT IIf(SUM(DividentAmt) >0, SUM(DividentAmt) , 0) FROM DivPaymentLSMonthly WHERE QuarterId = " & intID
            Case "Bond"
                strSQL = "SELECT IIf(SUM(DividentAmt) > 0, SUM(DividentAmt), 0) FROM DivPaymentDisLSMonthly WHERE QuarterId = " & intID
        End Select
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            Dim strMsg As String
            strMsg = clsErrorMsg.strClsErrorMsgDeleteQtrDividend(strType)
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function 'to check for divpayment delete
    ''' <summary>
    ''' Counts DivPaymentDetails rows for the quarter, filtered by the TypeOfShare and
    ''' TypeOfTransaction codes each strType maps to. Any match shows a message naming strType and
    ''' returns False.
    ''' </summary>
    Private Function checkConvExpenses(strType As String, intID As String) As Boolean
        Dim intCount As Integer
        Dim strSQL As String = ""
        Select Case strType
            Case "PrefConv"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 9 AND TypeOfTransaction = 1 AND QuarterId = " & intID
            Case "PrefRedemp"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 9 AND TypeOfTransaction = 0 AND QuarterId = " & intID
            Case "LSConvInt"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 11 AND TypeOfTransaction = 1 AND QuarterId = " & intID
            Case "LSRedempInt"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 11 AND TypeOfTransaction = 0 AND QuarterId = " & intID
            Case "LSConvBond"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 11 AND TypeOfTransaction = 1 AND QuarterId = " & intID
            Case "LSRedempBond"
                strSQL = "SELECT COUNT(Id) FROM DivPaymentDetails WHERE TypeOfShare = 11 AND TypeOfTransaction = 0 AND QuarterId = " & intID
        End Select
        intCount = clsLibrary.SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            Dim strMsg As String
            strMsg = clsErrorMsg.strClsErrorMsgDeleteConvExpenses(strType, "quarter")
            MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True

    End Function 'to check for convdiviend delete
    ''' <summary>
    ''' Runs the delete checks in a fixed order and stops at the first one that fails, so the user
    ''' sees one message. Quarter records are checked only for a quarter with a QOriID, and month
    ''' records only for months with an MOriID. The three expense sums and six conversion counts are
    ''' checked every time.
    ''' </summary>
    Private Function btnValidation(intID As Integer, strOriID As String) As Boolean
        Dim dtRow() As DataRow
        Dim x As Short
        If strOriID <> "" Then
            If Not checkDependencyQuarter(intID) Then Return False
        End If
        ' Collects the quarter's months from dtblMonth; each month with a non-empty MOriID
        ' triggers a database check.
        dtRow = dtblMonth.Select("MQuarterID = " & intID)
        If dtRow.Length > 0 Then
            For x = 0 To dtRow.Length - 1
                If Not dtRow(x).Item("MOriID") = "" Then
                    ' Each month check queries by the whole quarter, while the message names the
                    ' month's MDesc and the year in txtFiscalYear.
                    If Not checkDependencyMonth(dtRow(x).Item("MQuarterID"), dtRow(x).Item("MDesc"), txtFiscalYear.Text) Then Return False
                End If
            Next
        End If

        ' The loop only sequences the three checkExpenses calls: Dividend, Interest, then Bond.
        For x = 0 To 2
            If x = 0 Then
                If Not checkExpenses("Dividend", intID) Then Return False
            ElseIf x = 1 Then
                If Not checkExpenses("Interest", intID) Then Return False
            Else
                If Not checkExpenses("Bond", intID) Then Return False
            End If

        Next
        ' Likewise sequences the six checkConvExpenses types in a fixed order.
        For x = 0 To 5
            If x = 0 Then
                If Not checkConvExpenses("PrefConv", intID) Then Return False
            ElseIf x = 1 Then
                If Not checkConvExpenses("PrefRedemp", intID) Then Return False
            ElseIf x = 2 Then
                If Not checkConvExpenses("LSConvInt", intID) Then Return False
            ElseIf x = 3 Then
                If Not checkConvExpenses("LSRedempInt", intID) Then Return False
            ElseIf x = 4 Then
                If Not checkConvExpenses("LSConvBond", intID) Then Return False
            ElseIf x = 5 Then
                If Not checkConvExpenses("LSRedempBond", intID) Then Return False
            End If
        Next

        Return True
    End Function  'to check for divpayment and convDividend, & also to check depend of quarter and month
End Class
