' Hands the quarter and month breakdown of a fiscal year to a frmQuarterAndMonth dialog and takes
' the edited rows back. btnNext_Click starts a new year when no quarters exist yet. It checks the
' name, builds a one-row dtYear, gives dtFiscalQuater and dtFiscalMonth their columns through
' btnNextAndDoubleClickDefineColumn, and opens the dialog seeded with a first three-month quarter.
' Once quarters exist it calls doubleClickPressNext, which loads the existing rows into the dialog
' and replaces them with the dialog's tables afterwards. The dialog's Tag is the hand-back flag:
' rows come back only when Tag differs from the value set before ShowDialog.
Imports System.data.SqlClient
Imports TELDEVIASecurity.TELDEVIASecurity

Imports TELDEVIA_Common_GUI.clsLibrary

Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the quarter dialog in edit mode for a year that already has quarters. It seeds the
    ''' dialog from the last quarter row, restricts which controls are usable, and after the dialog
    ''' closes may replace dtFiscalQuater and dtFiscalMonth with the dialog's tables.
    ''' </summary>
    Private Sub doubleClickPressNext()
        Dim dtblOneQuarter As DataTable
        Dim dtblOneMonth As DataTable
        Dim dtRowQuarter, dtRowMonth, dtMonthRow, dtQuarterRow As DataRow
        Dim dtColQuarter As DataGridViewColumn
        Dim intTmpQrtRow, intTmpMntRow As Int16

        Dim frmQuarterAndMonth As New frmQuarterAndMonth
        blnUpdateQuarter = True

        With frmQuarterAndMonth
            ' Tag 1 marks edit mode and is the value compared after ShowDialog; any other value on
            ' return means the dialog's rows are copied back.
            .Tag = 1

            .lblSD.Text = cboStartDate.Text
            .lblED.Text = cboEndDate.Text
            .lblRD.Text = cboReportDate.Text
            .lblTR.Text = txtTaxRate.Text & "%"

            ' With strDouble empty the rows come from the tables bound to dgQuarter and
            ' dgvTempMonth; otherwise from dtFiscalQuater and dtFiscalMonth directly.
            If strDouble = "" Then
                ' defineColumn must run before NewRow, because NewRow builds each row from the
                ' dialog table's columns as they stand.
                .defineColumn()
                ' The casts assume both grids are bound to a DataTable; any other DataSource makes
                ' CType throw.
                For intTmpQrtRow = 0 To CType(dgQuarter.DataSource, DataTable).Rows.Count - 1
                    dtRowQuarter = .dtblQuarter.NewRow
                    dtRowQuarter("QID") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QID")
                    dtRowQuarter("QOriID") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QOriID")
                    dtRowQuarter("QDesc") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QDesc")
                    dtRowQuarter("QYID") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QYID")
                    dtRowQuarter("QStartDate") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QStartDate")
                    dtRowQuarter("QEndDate") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QEndDate")
                    dtRowQuarter("QDays") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QDays")
                    dtRowQuarter("QReportDate") = CType(dgQuarter.DataSource, DataTable).Rows(intTmpQrtRow)("QReportDate")
                    .dtblQuarter.Rows.Add(dtRowQuarter)
                Next

                For intTmpMntRow = 0 To CType(dgvTempMonth.DataSource, DataTable).Rows.Count - 1
                    dtRowMonth = .dtblMonth.NewRow
                    dtRowMonth("MID") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MID")
                    dtRowMonth("MOriID") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MOriID")
                    dtRowMonth("MDesc") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MDesc")
                    dtRowMonth("MYID") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MYID")
                    dtRowMonth("MQuarterID") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MQuarterID")
                    dtRowMonth("MStartDate") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MStartDate")
                    dtRowMonth("MEndDate") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MEndDate")
                    dtRowMonth("MDays") = CType(dgvTempMonth.DataSource, DataTable).Rows(intTmpMntRow)("MDays")
                    .dtblMonth.Rows.Add(dtRowMonth)
                Next
            Else

                .defineColumn()
                For intTmpQrtRow = 0 To dtFiscalQuater.Rows.Count - 1
                    dtQuarterRow = .dtblQuarter.NewRow
                    dtQuarterRow("QID") = dtFiscalQuater.Rows(intTmpQrtRow)("QID")
                    dtQuarterRow("QOriID") = dtFiscalQuater.Rows(intTmpQrtRow)("QOriID")
                    dtQuarterRow("QDesc") = dtFiscalQuater.Rows(intTmpQrtRow)("QDesc")
                    dtQuarterRow("QYID") = dtFiscalQuater.Rows(intTmpQrtRow)("QYID")
                    dtQuarterRow("QStartDate") = dtFiscalQuater.Rows(intTmpQrtRow)("QStartDate")
                    dtQuarterRow("QEndDate") = dtFiscalQuater.Rows(intTmpQrtRow)("QEndDate")
                    dtQuarterRow("QDays") = dtFiscalQuater.Rows(intTmpQrtRow)("QDays")
                    dtQuarterRow("QReportDate") = dtFiscalQuater.Rows(intTmpQrtRow)("QReportDate")
                    .dtblQuarter.Rows.Add(dtQuarterRow)
                Next

                For intTmpMntRow = 0 To dtFiscalMonth.Rows.Count - 1
                    dtMonthRow = .dtblMonth.NewRow
                    dtMonthRow("MID") = dtFiscalMonth.Rows(intTmpMntRow)("MID")
                    dtMonthRow("MOriID") = dtFiscalMonth.Rows(intTmpMntRow)("MOriID")
                    dtMonthRow("MDesc") = dtFiscalMonth.Rows(intTmpMntRow)("MDesc")
                    dtMonthRow("MYID") = dtFiscalMonth.Rows(intTmpMntRow)("MYID")
                    dtMonthRow("MQuarterID") = dtFiscalMonth.Rows(intTmpMntRow)("MQuarterID")
                    dtMonthRow("MStartDate") = dtFiscalMonth.Rows(intTmpMntRow)("MStartDate")
                    dtMonthRow("MEndDate") = dtFiscalMonth.Rows(intTmpMntRow)("MEndDate")
                    dtMonthRow("MDays") = dtFiscalMonth.Rows(intTmpMntRow)("MDays")
                    .dtblMonth.Rows.Add(dtMonthRow)
                Next

            End If

            ' The last quarter row seeds the dialog's fields; with four quarters this is index 3.
            ' The copied quarter table must hold at least one row here.
            intTmpQrtRow = .dtblQuarter.Rows.Count - 1
            .txtFiscalYear.Text = txtFiscalYear.Text
            .cboStartDate.Text = CStr(.dtblQuarter.Rows(intTmpQrtRow)("QStartDate"))
            .cboEndDate.Text = CStr(.dtblQuarter.Rows(intTmpQrtRow)("QEndDate"))
            .cboReportDate.Text = CStr(.dtblQuarter.Rows(intTmpQrtRow)("QReportDate"))
            .dtStartDate = .cboStartDate.Value
            .dtEndDate = .cboEndDate.Value
            .strFDouble = strDouble
            .strFiscalEndDate = cboEndDate.Text
            .cboStartDate.Enabled = False
            ' intMaxID is compared below with the selected fiscal year's id in column 0 to decide
            ' whether the end date and the New button are usable.
            .intMaxID = checkLatestFiscalID()

            ' The end date stays editable only when the selected year is the latest one, or when
            ' no fiscal year is listed at all.
            If dgvFiscal.Rows.Count > 0 Then
                If .intMaxID = dgvFiscal.CurrentRow.Cells(0).Value Then
                    .cboEndDate.Enabled = True
                Else
                    .cboEndDate.Enabled = False
                End If
            Else
                .cboEndDate.Enabled = True
            End If

            ' Row counts are passed so the dialog knows how many quarters and months already exist
            ' on this form.
            .intReadRowCount = dgQuarter.Rows.Count
            .intQuarterRow = dtFiscalQuater.Rows.Count
            .intMonthRow = dtFiscalMonth.Rows.Count

            .cboDesc.Text = .dtblQuarter.Rows(intTmpQrtRow)("QDesc")

            .dgvQuarter.DataSource = .dtblQuarter
            .blnAllowDelete = blnAllowDeleteQuarter

            ' Turning off header sorting keeps the grid showing quarters in the table's row order.
            For Each dtColQuarter In .dgvQuarter.Columns
                dtColQuarter.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            .tempMonth(1)

            .btnAdd.Visible = False
            .btnDelete.Visible = False

            ' With no fiscal year listed the current id is 0, so New is enabled only if intMaxID
            ' is also 0. Example with deletes allowed: intMaxID 5 and selected id 5 enables New,
            ' selected id 4 disables it. With deletes not allowed New is hidden.
            If dgvFiscal.Rows.Count > 0 Then
                .intCurrentFiscalYearID = CInt(dgvFiscal.CurrentRow.Cells(0).Value)
                If .blnAllowDelete = True Then
                    If .intMaxID = dgvFiscal.CurrentRow.Cells(0).Value Then
                        .btnNew.Enabled = True
                    Else
                        .btnNew.Enabled = False
                    End If
                Else
                    .btnNew.Visible = False
                End If
            Else
                .intCurrentFiscalYearID = 0
                If .blnAllowDelete = True Then
                    If .intMaxID = 0 Then
                        .btnNew.Enabled = True
                    Else
                        .btnNew.Enabled = False
                    End If
                Else
                    .btnNew.Visible = False
                End If
            End If

            .blnChange = False
            ' Save is enabled only when the user's security flags grant save access for this form.
            If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
                .cmdSave.Enabled = True
            Else
                .cmdSave.Enabled = False
            End If

            ' ShowDialog blocks until the dialog closes, so everything below sees the dialog's
            ' final tables, Tag and blnAllowDelete.
            .ShowDialog(Me)

            ' Copy-back clears each local table first, so the dialog's quarters and months fully
            ' replace the old ones instead of being appended.
            If Not .Tag = 1 Then
                dtFiscalQuater.Rows.Clear()
                dtblOneQuarter = .dtblQuarter
                For i As Short = 0 To dtblOneQuarter.Rows.Count - 1
                    dtQuarterRow = dtFiscalQuater.NewRow
                    dtQuarterRow("QID") = dtblOneQuarter.Rows(i)("QID")
                    dtQuarterRow("QOriID") = dtblOneQuarter.Rows(i)("QOriID")
                    dtQuarterRow("QDesc") = dtblOneQuarter.Rows(i)("QDesc")
                    dtQuarterRow("QYID") = dtblOneQuarter.Rows(i)("QYID")
                    dtQuarterRow("QStartDate") = dtblOneQuarter.Rows(i)("QStartDate")
                    dtQuarterRow("QEndDate") = dtblOneQuarter.Rows(i)("QEndDate")
                    dtQuarterRow("QDays") = dtblOneQuarter.Rows(i)("QDays")
                    dtQuarterRow("QReportDate") = dtblOneQuarter.Rows(i)("QReportDate")
                    dtFiscalQuater.Rows.Add(dtQuarterRow)
                Next
                dtblOneQuarter = Nothing

                dtblOneMonth = .dtblMonth
                dtFiscalMonth.Rows.Clear()
                For i As Short = 0 To dtblOneMonth.Rows.Count - 1
                    dtMonthRow = dtFiscalMonth.NewRow
                    dtMonthRow("MID") = dtblOneMonth.Rows(i)("MID")
                    dtMonthRow("MOriID") = dtblOneMonth.Rows(i)("MOriID")
                    dtMonthRow("MDesc") = dtblOneMonth.Rows(i)("MDesc")
                    dtMonthRow("MYID") = dtblOneMonth.Rows(i)("MYID")
                    dtMonthRow("MQuarterID") = dtblOneMonth.Rows(i)("MQuarterID")
                    dtMonthRow("MStartDate") = dtblOneMonth.Rows(i)("MStartDate")
                    dtMonthRow("MEndDate") = dtblOneMonth.Rows(i)("MEndDate")
                    dtMonthRow("MDays") = dtblOneMonth.Rows(i)("MDays")
                    dtFiscalMonth.Rows.Add(dtMonthRow)
                Next
                dtblOneMonth = Nothing

                blnChange = True
                ' The dialog may change whether quarters can be deleted; carrying the flag back
                ' keeps the next dialog opening consistent.
                blnAllowDeleteQuarter = .blnAllowDelete
            End If

            ' Rebinding happens whether or not rows came back, leaving both grids on the form's
            ' own tables.
            dgQuarter.DataSource = dtFiscalQuater
            dgvTempMonth.DataSource = dtFiscalMonth

            ' Tag is reset before closing and disposing, since the dialog object is not reused
            ' after this.
            .Tag = 1
            .Close()
            .Dispose()

        End With
    End Sub

    Private Sub txtFiscalYear_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiscalYear.Validated
        blnChange = True
    End Sub

    Private Sub txtDesc_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Validated
        blnChange = True
    End Sub

    ''' <summary>
    ''' Rejects a tax rate above 100 and restores the last value held in decTaxRate, formatted to
    ''' two decimals. Example: typing 120 with decTaxRate 7 shows the message and puts back "7.00".
    ''' Any exit marks the form changed.
    ''' </summary>
    Private Sub txtTaxRate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxRate.Validated
        If txtTaxRate.Text <> "" Then
            If CDec(txtTaxRate.Text) > 100 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSDiv, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                txtTaxRate.Text = CDbl(decTaxRate).ToString("N2")
            End If
        End If
        blnChange = True
    End Sub

    ''' <summary>
    ''' Leaves the edit tab for Browse, but only when a fiscal year exists to browse.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If blnChange = True Then
            ' With unsaved changes, a Yes answer keeps the user where they are.
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        If dgvFiscal.Rows.Count > 0 Then
            tbcFiscal.SelectTab("Browse")
        Else
            ' With no rows in the grid and blnDataLock set, the database is asked whether any
            ' PeriodYear rows exist. A count of 0 keeps the user on this tab with a message.
            ' Without the lock the message is shown and the tab stays put.
            If blnDataLock = True Then

                Dim strCount As String
                Dim intCount As Integer

                strCount = "SELECT COUNT(*) FROM PeriodYear"
                intCount = SelectInt32FromDB(strCount)

                If intCount = 0 Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSNoFYR, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                Else
                    tbcFiscal.SelectTab("Browse")
                End If

            Else
                MsgBox(clsErrorMsg.strClsErrorMsgSNoFYR, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the header fields in insert mode. For a year with no quarters it builds the year
    ''' row and opens the quarter dialog in new mode; otherwise it delegates to
    ''' doubleClickPressNext.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim strFromDB As String
        Dim dtRowQuarter, dtRowMonth As DataRow

        If btnValidation(EPSLibrary.FormMode.md_Insert) = False Then Exit Sub
        ' An empty quarter grid means the year has no quarters yet, which selects the new-year
        ' path.
        If dgQuarter.Rows.Count = 0 Then
            strFromDB = checkStrSign(txtFiscalYear.Text)
            ' A name rejected by CheckFiscalYearName stops the whole action before any table is
            ' built.
            If CheckFiscalYearName(strFromDB) = False Then
                Exit Sub
            Else
                Call ClearData()
                ' Adding a column whose name already exists throws, so dtYear must hold no such
                ' columns when this runs.
                With dtYear
                    .Columns.Add("YID", GetType(String))
                    .Columns.Add("YFiscal", GetType(String))
                    .Columns.Add("YStartDate", GetType(Date))
                    .Columns.Add("YEndDate", GetType(Date))
                    .Columns.Add("YReportDate", GetType(Date))
                    .Columns.Add("YRemark", GetType(String))
                    .Columns.Add("YTaxRate", GetType(Decimal))
                    .Rows.Add()
                    ' dtYear holds exactly one row, and "y1" is its fixed key.
                    .Rows(0).Item("YID") = "y1"
                    .Rows(0).Item("YFiscal") = txtFiscalYear.Text
                    ' The date texts are converted to the Date column type on assignment; text
                    ' that cannot be read as a date throws here.
                    .Rows(0).Item("YStartDate") = cboStartDate.Text
                    .Rows(0).Item("YEndDate") = cboEndDate.Text
                    .Rows(0).Item("YReportDate") = cboReportDate.Text
                    .Rows(0).Item("YRemark") = txtDesc.Text
                    .Rows(0).Item("YTaxRate") = txtTaxRate.Text
                End With

                ' The quarter and month tables need their columns before the dialog's rows are
                ' added to them further down.
                Call btnNextAndDoubleClickDefineColumn()

                Dim frmQuarterAndMonth As New frmQuarterAndMonth

                With frmQuarterAndMonth
                    Dim dtmDate As Date
                    Dim dtblOneQuarter As DataTable
                    Dim dtblOneMonth As DataTable
                    Dim shtOneQuarterCounter As Short
                    Dim shtOneMonthCounter As Short

                    ' Tag 0 marks new mode and is the value compared after ShowDialog.
                    .Tag = 0
                    .lblSD.Text = cboStartDate.Text
                    .lblED.Text = cboEndDate.Text
                    .lblRD.Text = cboReportDate.Text
                    .lblTR.Text = txtTaxRate.Text & "%"
                    .txtFiscalYear.Text = txtFiscalYear.Text
                    .cboStartDate.Value = CDate(dtYear.Rows(0).Item("YStartDate"))

                    ' The first quarter covers three months less one day from the year start. A
                    ' start of 1 July gives 1 October, so the end is 30 September.
                    dtmDate = DateAdd("m", 3, .cboStartDate.Value)
                    .cboEndDate.Value = DateAdd("d", -1, dtmDate)

                    ' The report date is two months after the quarter end; in the example above
                    ' that is 30 November.
                    .cboReportDate.Value = DateAdd("m", 2, .cboEndDate.Value)
                    .dtStartDate = CDate(dtYear.Rows(0).Item("YStartDate"))
                    .dtEndDate = .cboEndDate.Value
                    .strFiscalEndDate = Format(CDate(dtYear.Rows(0).Item("YEndDate")), "dd MMM yyyy")
                    .cboStartDate.Enabled = False
                    .intReadRowCount = dgQuarter.Rows.Count
                    .intQuarterRow = dtFiscalQuater.Rows.Count
                    .intMonthRow = dtFiscalMonth.Rows.Count
                    ' In this branch dgQuarter has no rows, so intReadRowCount is 0 and the
                    ' selected description is always index 1.
                    .cboDesc.SelectedIndex = .intReadRowCount + 1
                    .blnAllowDelete = blnAllowDeleteQuarter
                    ' A year not yet saved has no id, so both ids are 0, and New and Delete are
                    ' hidden.
                    .intMaxID = 0
                    .intCurrentFiscalYearID = 0
                    .btnDelete.Visible = False
                    .btnNew.Visible = False
                    .blnChange = False

                    If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
                        .cmdSave.Enabled = True
                    Else
                        .cmdSave.Enabled = False
                    End If
                    .ShowDialog(Me)

                    ' Here the dialog's rows are appended rather than replacing, because the local
                    ' tables only just received their columns.
                    If Not .Tag = 0 Then

                        dtblOneQuarter = .dtblQuarter
                        For shtOneQuarterCounter = 0 To dtblOneQuarter.Rows.Count - 1
                            dtRowQuarter = dtFiscalQuater.NewRow
                            dtRowQuarter("QID") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QID")
                            dtRowQuarter("QOriID") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QOriID")
                            dtRowQuarter("QDesc") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QDesc")
                            dtRowQuarter("QYID") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QYID")
                            dtRowQuarter("QStartDate") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QStartDate")
                            dtRowQuarter("QEndDate") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QEndDate")
                            dtRowQuarter("QDays") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QDays")
                            dtRowQuarter("QReportDate") = dtblOneQuarter.Rows(shtOneQuarterCounter)("QReportDate")
                            dtFiscalQuater.Rows.Add(dtRowQuarter)
                        Next
                        dtblOneQuarter = Nothing

                        dtblOneMonth = .dtblMonth
                        For shtOneMonthCounter = 0 To dtblOneMonth.Rows.Count - 1
                            dtRowMonth = dtFiscalMonth.NewRow
                            dtRowMonth("MID") = dtblOneMonth.Rows(shtOneMonthCounter)("MID")
                            dtRowMonth("MOriID") = dtblOneMonth.Rows(shtOneMonthCounter)("MOriID")
                            dtRowMonth("MDesc") = dtblOneMonth.Rows(shtOneMonthCounter)("MDesc")
                            dtRowMonth("MYID") = dtblOneMonth.Rows(shtOneMonthCounter)("MYID")
                            dtRowMonth("MQuarterID") = dtblOneMonth.Rows(shtOneMonthCounter)("MQuarterID")
                            dtRowMonth("MStartDate") = dtblOneMonth.Rows(shtOneMonthCounter)("MStartDate")
                            dtRowMonth("MEndDate") = dtblOneMonth.Rows(shtOneMonthCounter)("MEndDate")
                            dtRowMonth("MDays") = dtblOneMonth.Rows(shtOneMonthCounter)("MDays")
                            dtFiscalMonth.Rows.Add(dtRowMonth)
                        Next
                        dtblOneMonth = Nothing

                        ' Tag goes back to 0 so a further check against new mode on this object
                        ' reads as unchanged.
                        .Tag = 0
                        blnChange = True
                    End If

                    ' Rebinding happens whether or not rows came back, so both grids show the
                    ' local tables from here on.
                    dgQuarter.DataSource = dtFiscalQuater
                    dgvTempMonth.DataSource = dtFiscalMonth

                    .Close()
                    .Dispose()

                End With
            End If
        Else
            ' Quarters already exist, so the edit-mode path is used instead.
            Call doubleClickPressNext()
        End If
    End Sub

    ''' <summary>
    ''' Gives dtFiscalQuater and dtFiscalMonth the column layout the quarter dialog's rows are
    ''' copied into. QID is Int32, while the month's MID and MQuarterID are strings. Running it on
    ''' tables that already have these columns throws on the duplicate name.
    ''' </summary>
    Private Sub btnNextAndDoubleClickDefineColumn()

        With dtFiscalQuater
            .Columns.Add("QID", GetType(Int32))
            .Columns.Add("QOriID", GetType(String))
            .Columns.Add("QDesc", GetType(String))
            .Columns.Add("QYID", GetType(String))
            .Columns.Add("QStartDate", GetType(Date))
            .Columns.Add("QEndDate", GetType(Date))
            .Columns.Add("QDays", GetType(Int32))
            .Columns.Add("QReportDate", GetType(Date))
        End With


        With dtFiscalMonth
            .Columns.Add("MID", GetType(String))
            .Columns.Add("MOriID", GetType(String))
            .Columns.Add("MDesc", GetType(String))
            .Columns.Add("MYID", GetType(String))
            .Columns.Add("MQuarterID", GetType(String))
            .Columns.Add("MStartDate", GetType(Date))
            .Columns.Add("MEndDate", GetType(Date))
            .Columns.Add("MDays", GetType(Int32))
        End With


    End Sub
End Class
