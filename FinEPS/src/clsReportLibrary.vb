' Supports the period-based report screens. It formats numbers with brackets for values containing
' a hyphen, loads fiscal year, quarter and month tables through Days, and fills the current (Cu)
' and comparative (Co) start, end and report-date text boxes from the selected period. Each
' radio-button click handler binds the year combo, binds the quarter or month combo where needed,
' and calls one of three selection routines. Those routines read the combos' SelectedIndex values,
' write "dd MMM yyyy" dates into the six boxes, and refill the caller's ArrayList with the chosen
' period IDs. The comparative period is taken from the year one row earlier in the year table, so
' combo positions must match the row positions of the bound tables. The anti-dilution function
' builds one of twelve SQL queries by type name and returns the table from clsLibrary.dtblMain.
Option Explicit On

Imports LorviRix

''' <summary>
''' As a Module, every member is shared and can be called unqualified. No fields are kept here: all
''' working state lives in the controls and in the ArrayList the caller passes in.
''' </summary>
Module clsReportLibrary

    ''' <summary>
    ''' theValue is untyped and passed ByRef, but it is only read. The sign test is textual: any
    ''' hyphen anywhere in the string representation sends the value to the bracketed branch.
    ''' </summary>
    Public Function formatInteger(ByRef theValue) As String
        Dim strArray() As String
        If theValue.ToString.Contains("-") = False Then
            ' CDbl converts using the current culture, and N0 rounds to a whole number with group
            ' separators, e.g. 1234.6 gives "1,235" under comma grouping.
            formatInteger = CDbl(theValue).ToString("N0")
        Else
            ' Splitting on every hyphen and keeping only the last piece drops any text before the
            ' last hyphen. For example, "-1234.6" splits into "" and "1234.6", so the result is
            ' "(1,235)".
            strArray = Split(Trim(theValue), "-")
            formatInteger = "(" & CDbl(strArray(strArray.Length - 1)).ToString("N0") & ")"
        End If
    End Function

    ''' <summary>
    ''' Works like formatInteger but with intDecimalPoint decimals taken from the "N" format string.
    ''' For example, "-1500.5" with 2 decimals gives "(1,500.50)", and "1500.5" gives "1,500.50".
    ''' </summary>
    Public Function formatDecimal(ByVal theValue As String, ByVal intDecimalPoint As Short) As String
        Dim strArray() As String
        If theValue.ToString.Contains("-") = False Then
            formatDecimal = CDbl(theValue).ToString("N" & intDecimalPoint)
        Else
            strArray = Split(Trim(theValue), "-")
            formatDecimal = "(" & CDbl(strArray(strArray.Length - 1)).ToString("N" & intDecimalPoint) & ")"
        End If
    End Function
    
    ''' <summary>
    ''' Returns the table from Days.findPeriodYear. The click handlers bind it to the year combo
    ''' with DisplayMember FiscalYear and ValueMember ID, and the selection routines index its rows
    ''' by the combo position.
    ''' </summary>
    Public Function BindCbYear() As DataTable
        Dim objData As New Days
        BindCbYear = objData.findPeriodYear
    End Function

    ''' <summary>
    ''' Passes the selected year's ID (SelectedValue, converted with CInt) to Days through
    ''' GetQuarterID and returns findQuarter's table. The selection routines read its StartDate,
    ''' EndDate, ReportDate, ID, Description and YearID columns.
    ''' </summary>
    Public Function BindCbQuarter(ByVal objCboYear As TSi_ComboBox) As DataTable
        Dim objData As New Days
        objData.GetQuarterID = CInt(objCboYear.SelectedValue)
        Return objData.findQuarter
    End Function

    ''' <summary>
    ''' Same pattern as BindCbQuarter, but through GetMonthID and findMonth. The month routine also
    ''' reads each month row's QuarterID to find the quarter that supplies its report date.
    ''' </summary>
    Public Function BindCbMonth(ByVal objCboYear As TSi_ComboBox) As DataTable
        Dim objData As New Days
        objData.GetMonthID = CInt(objCboYear.SelectedValue)
        Return objData.findMonth
    End Function

    ''' <summary>
    ''' Uses the year one position before the selection: it reads the "ID" column of combo item
    ''' SelectedIndex - 1, not the selected value. Example: selected index 3 gives the quarters of
    ''' the year at index 2. An index-0 selection would read item -1, so callers only reach this
    ''' from branches where SelectedIndex is at least 1.
    ''' </summary>
    Public Function BindCbQuarter2(ByVal objCboYear As TSi_ComboBox) As DataTable
        Dim objData As New Days
        objData.GetQuarterID = CInt(objCboYear.Items(objCboYear.SelectedIndex - 1).item("ID"))
        BindCbQuarter2 = objData.findQuarter2
    End Function

    ''' <summary>
    ''' Month counterpart of BindCbQuarter2. It reads the ID of the year item just before the
    ''' selected one and passes it to findPreviousMonth, so it is likewise only called when
    ''' SelectedIndex is at least 1.
    ''' </summary>
    Public Function bindCbMonthPrevious(ByVal objCboYear As TSi_ComboBox) As DataTable
        Dim objData As New Days
        objData.GetMonthID = CInt(objCboYear.Items(objCboYear.SelectedIndex - 1).item("ID"))
        Return objData.findPreviousMonth
    End Function

    ''' <summary>
    ''' Puts the screen into whole-year mode: it clears the six boxes, rebinds the year combo, fills
    ''' the boxes for the selected year, sets the Display button from access rights, and hides the
    ''' quarter and month controls.
    ''' </summary>
    Public Sub rptRbtnYearClick(ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                ByVal objDtblYear As DataTable, ByVal objCboYear As TSi_ComboBox, ByVal objCboMonth As TSi_ComboBox, _
                                ByVal objCboQuarter As TSi_ComboBox, ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnYear As TSi_RadioButton, _
                                ByVal objRbtnQuarter As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton, ByVal objBtnDisplay As TSi_Button, _
                                ByVal objLblQuarter As Label, ByVal objLblMonth As Label, ByVal objArray As ArrayList, ByVal strReportType As String)

        objTxtCoStart.Text = ""
        objTxtCoEnd.Text = ""
        objTxtCuStart.Text = ""
        objTxtCuEnd.Text = ""
        objTxtCoReport.Text = ""
        objTxtCuReport.Text = ""
        ' Binding the year combo to objDtblYear makes combo positions equal the table's row
        ' positions, which cboYearSelectionCommitedChange relies on when it reads
        ' Rows(SelectedIndex) and Rows(SelectedIndex - 1).
        With objCboYear
            .DataSource = objDtblYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
        End With

        ' The year routine writes the boxes only when both the quarter and month combos are
        ' hidden. Hiding them here, before the call, is what makes the year dates appear when the
        ' Year radio is checked.
        If objRbtnYear.Checked = True Then
            objCboMonth.Visible = False
            objCboQuarter.Visible = False
        End If

        ' With no year rows there is no selected row to index, so the fill is skipped and the six
        ' boxes stay empty.
        If objDtblYear.Rows.Count > 0 Then
            Call cboYearSelectionCommitedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                objDtblYear, objCboYear, objCboMonth, objCboQuarter, _
                                                objRbtnYearToDate, objRbtnYear, objRbtnQuarter, objRbtnMonth)
        End If
        ' The sibling radios are cleared after the fill. The year branch of
        ' cboYearSelectionCommitedChange does not read them, so this order does not change the
        ' dates it writes.
        objRbtnYearToDate.Checked = False
        objRbtnQuarter.Checked = False
        objRbtnMonth.Checked = False

        ' Display is enabled only when LoginAction's result holds True at the SaveAccess position
        ' for this report type. Any other value disables it.
        Dim resultArray() As Object = EPSLibrary.LoginAction(strReportType)
        If resultArray(EPSLibrary.FormAccess.SaveAccess) = True Then
            objBtnDisplay.Enabled = True
        Else
            objBtnDisplay.Enabled = False
        End If

        ' These controls are hidden unconditionally at the end, so the screen is left in
        ' whole-year mode whatever the Year radio's state was on entry.
        objLblQuarter.Visible = False
        objLblMonth.Visible = False
        objCboQuarter.Visible = False
        objCboMonth.Visible = False

    End Sub

    ''' <summary>
    ''' Year-to-date mode uses months or quarters depending on intPnLReportType: enuRecType.Adj
    ''' selects months and enuRecType.Edit selects quarters. With any other value, neither combo is
    ''' bound or shown and the six boxes stay empty, but the Display check and radio clearing still
    ''' run.
    ''' </summary>
    Public Sub rptRbtnYearToDateClick(ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                      ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                      ByVal objDtblYear As DataTable, ByVal objCboYear As TSi_ComboBox, ByVal objCboMonth As TSi_ComboBox, _
                                      ByVal objCboQuarter As TSi_ComboBox, ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnYear As TSi_RadioButton, _
                                      ByVal objRbtnQuarter As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton, ByVal objBtnDisplay As TSi_Button, _
                                      ByVal objLblQuarter As Label, ByVal objLblMonth As Label, ByVal objArray As ArrayList, _
                                      ByVal intPnLReportType As Int16, ByVal strReportType As String)

        objTxtCoStart.Text = ""
        objTxtCoEnd.Text = ""
        objTxtCoReport.Text = ""
        objTxtCuStart.Text = ""
        objTxtCuEnd.Text = ""
        objTxtCuReport.Text = ""
        With objCboYear
            .DataSource = objDtblYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
        End With

        If intPnLReportType = enuRecType.Adj Then
            ' The month table is fetched for whatever year is selected after the binding above, so
            ' the year combo must be bound first.
            Dim dtblMonth As DataTable = BindCbMonth(objCboYear)
            With objCboMonth
                .DataSource = dtblMonth
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With

            If objDtblYear.Rows.Count > 0 Then
                ' cboMonthlySelectionCommittedChange acts only if the Month or YearToDate radio is
                ' checked at the moment of the call. Otherwise it leaves the boxes and objArray
                ' unchanged.
                cboMonthlySelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                   objDtblYear, objCboYear, objCboMonth, objRbtnYearToDate, objRbtnMonth)
            End If

            objLblQuarter.Visible = False
            objLblMonth.Visible = True
            objCboQuarter.Visible = False
            objCboMonth.Visible = True

        ElseIf intPnLReportType = enuRecType.Edit Then
            ' The trim loop below edits the rows of this table in place before it becomes the
            ' quarter combo's DataSource, so the combo shows the shortened text.
            Dim dtblQtr As DataTable = BindCbQuarter(objCboYear)
            Dim strArray() As String
            For Each drQuarter As DataRow In dtblQtr.Rows
                strArray = Split(drQuarter.Item("Description"), " ")
                ' Keeps the first two space-separated words, e.g. "Q1 ending March" becomes "Q1
                ' ending". A description without a space has no second piece, so the strArray(1)
                ' lookup throws.
                drQuarter.Item("Description") = strArray(0) & " " & strArray(1)
            Next
            With objCboQuarter
                .DataSource = dtblQtr
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
            If objDtblYear.Rows.Count > 0 Then
                ' The quarter routine branches on the Quarter and YearToDate radios. It reads
                ' quarter rows from a table it fetches itself, without the two-word trim applied
                ' here.
                cboQuarterSelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                   objDtblYear, objCboYear, objCboQuarter, objRbtnYearToDate, objRbtnQuarter)
             End If

            objLblQuarter.Visible = True
            objLblMonth.Visible = False
            objCboQuarter.Visible = True
            objCboMonth.Visible = False
        End If

        ' Applies the same SaveAccess check as the year handler.
        Dim resultArray() As Object = EPSLibrary.LoginAction(strReportType)
        If resultArray(EPSLibrary.FormAccess.SaveAccess) = True Then
            objBtnDisplay.Enabled = True
        Else
            objBtnDisplay.Enabled = False
        End If

        ' The Year-to-date radio is not touched here; only its siblings are unchecked.
        objRbtnYear.Checked = False
        objRbtnQuarter.Checked = False
        objRbtnMonth.Checked = False
    End Sub

    ''' <summary>
    ''' Puts the screen into quarter mode. It rebinds the year combo, binds that year's quarters
    ''' with shortened descriptions, fills the boxes through the quarter routine, sets Display from
    ''' access rights, and shows only the quarter label and combo.
    ''' </summary>
    Public Sub rptRbtnQuarterClick(ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                      ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                      ByVal objDtblYear As DataTable, ByVal objCboYear As TSi_ComboBox, ByVal objCboMonth As TSi_ComboBox, _
                                      ByVal objCboQuarter As TSi_ComboBox, ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnYear As TSi_RadioButton, _
                                      ByVal objRbtnQuarter As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton, ByVal objBtnDisplay As TSi_Button, _
                                      ByVal objLblQuarter As Label, ByVal objLblMonth As Label, ByVal objArray As ArrayList, _
                                      ByVal strReportType As String)
        objTxtCoStart.Text = ""
        objTxtCoEnd.Text = ""
        objTxtCuStart.Text = ""
        objTxtCuEnd.Text = ""
        objTxtCoReport.Text = ""
        objTxtCuReport.Text = ""
        With objCboYear
            .DataSource = objDtblYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
        End With

        ' Quarters are loaded for the year selected after the rebinding above. The loop then cuts
        ' each description to its first two words, as in the year-to-date handler.
        Dim dtblQtr As DataTable = BindCbQuarter(objCboYear)
        Dim strArray() As String
        For Each drQuarter As DataRow In dtblQtr.Rows
            strArray = Split(drQuarter.Item("Description"), " ")
            drQuarter.Item("Description") = strArray(0) & " " & strArray(1)
        Next
        With objCboQuarter
            .DataSource = dtblQtr
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        ' If the year table is empty, the quarter routine is not called, because it indexes rows
        ' by the selected positions.
        If objDtblYear.Rows.Count > 0 Then
            cboQuarterSelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                objDtblYear, objCboYear, objCboQuarter, objRbtnYearToDate, objRbtnQuarter)
        End If

        Dim resultArray() As Object = EPSLibrary.LoginAction(strReportType)
        If resultArray(EPSLibrary.FormAccess.SaveAccess) = True Then
            objBtnDisplay.Enabled = True
        Else
            objBtnDisplay.Enabled = False
        End If

        ' The Quarter radio's own state is left alone. The quarter routine fills its Quarter
        ' branch only when that radio is already checked at the time of the call.
        objRbtnYear.Checked = False
        objRbtnYearToDate.Checked = False
        objRbtnMonth.Checked = False

        ' Visibility is set after the fill. This matters for later year changes, because
        ' cboYearSelectionCommitedChange uses the combos' Visible flags to decide which routine to
        ' call.
        objLblQuarter.Visible = True
        objLblMonth.Visible = False
        objCboQuarter.Visible = True
        objCboMonth.Visible = False
    End Sub

    ''' <summary>
    ''' Puts the screen into month mode. It rebinds the year combo, binds that year's months, fills
    ''' the boxes through the month routine, sets Display from access rights, and shows only the
    ''' month label and combo.
    ''' </summary>
    Public Sub rptRbtnMonthClick(ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                  ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                  ByVal objDtblYear As DataTable, ByVal objCboYear As TSi_ComboBox, ByVal objCboMonth As TSi_ComboBox, _
                                  ByVal objCboQuarter As TSi_ComboBox, ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnYear As TSi_RadioButton, _
                                  ByVal objRbtnQuarter As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton, ByVal objBtnDisplay As TSi_Button, _
                                  ByVal objLblQuarter As Label, ByVal objLblMonth As Label, ByVal objArray As ArrayList, ByVal strReportType As String)
        ' All six boxes are cleared here. The month routine overwrites the report boxes only when
        ' the selected month's quarter is found.
        objTxtCoStart.Text = ""
        objTxtCoEnd.Text = ""
        objTxtCoReport.Text = ""
        objTxtCuStart.Text = ""
        objTxtCuEnd.Text = ""
        objTxtCuReport.Text = ""

        With objCboYear
            .DataSource = objDtblYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
        End With

        ' Month rows are not trimmed the way quarter descriptions are; the Description column is
        ' shown as returned.
        Dim dtblMonth As DataTable = BindCbMonth(objCboYear)
        With objCboMonth
            .DataSource = dtblMonth
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        ' The month routine is skipped for an empty year table, since it indexes month rows by the
        ' selected positions.
        If objDtblYear.Rows.Count > 0 Then
            Call cboMonthlySelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                    objDtblYear, objCboYear, objCboMonth, objRbtnYearToDate, objRbtnMonth)
        End If

        Dim resultArray() As Object = EPSLibrary.LoginAction(strReportType)
        If resultArray(EPSLibrary.FormAccess.SaveAccess) = True Then
            objBtnDisplay.Enabled = True
        Else
            objBtnDisplay.Enabled = False
        End If
        ' Only the sibling radios are cleared. The Month radio must already be checked for the
        ' month routine's Month branch to have filled the boxes.
        objRbtnYear.Checked = False
        objRbtnQuarter.Checked = False
        objRbtnYearToDate.Checked = False

        ' These Visible flags tell cboYearSelectionCommitedChange, on a later year change, to
        ' rebind the month combo and call the month routine.
        objLblQuarter.Visible = False
        objLblMonth.Visible = True
        objCboQuarter.Visible = False
        objCboMonth.Visible = True
    End Sub

    ''' <summary>
    ''' Handles a change of the year combo. It uses the quarter and month combos' Visible flags to
    ''' choose the mode: neither visible means whole-year dates are written here; a visible quarter
    ''' combo or month combo gets rebound for the new year and its routine is called. The Visible
    ''' checks are separate, so the quarter combo is checked first.
    ''' </summary>
    Public Sub cboYearSelectionCommitedChange(ByVal objArray As ArrayList, ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                              ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                              ByVal objDtblYear As DataTable, _
                                              ByVal objCboYear As TSi_ComboBox, ByVal objCboMonth As TSi_ComboBox, ByVal objCboQuarter As TSi_ComboBox, _
                                              ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnYear As TSi_RadioButton, ByVal objRbtnQuarter As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton)
        Dim drRow As DataRow
        Dim dtblQuarter As DataTable

        ' objArray is emptied first. In quarter or month mode it stays empty unless the called
        ' routine's radio is checked, because those routines refill it only then.
        objArray.Clear()
        If objCboQuarter.Visible = False And objCboMonth.Visible = False Then
            ' SelectedIndex 0 means there is no earlier year in the table, so the selected year
            ' also serves as its own comparative. objArray then gets only [ID, FiscalYear].
            If objCboYear.SelectedIndex - 1 < 0 Then
                drRow = objDtblYear.Rows(objCboYear.SelectedIndex)
                objTxtCoStart.Text = Format(CDate(drRow.Item("StartDate")), "dd MMM yyyy")
                objTxtCoEnd.Text = Format(CDate(drRow.Item("EndDate")), "dd MMM yyyy")
                objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")

                objTxtCuStart.Text = Format(CDate(drRow.Item("StartDate")), "dd MMM yyyy")
                objTxtCuEnd.Text = Format(CDate(drRow.Item("EndDate")), "dd MMM yyyy")
                objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")

                objArray.Add(drRow.Item("ID"))
                objArray.Add(drRow.Item("FiscalYear"))
                drRow = Nothing
            Else

                ' Example: SelectedIndex 2 fills the current boxes from row 2 and the comparative
                ' boxes from row 1, leaving objArray as [row 2 ID, row 2 FiscalYear, row 1 ID, row
                ' 1 FiscalYear].
                Dim drCurrentYear As DataRow = objDtblYear.Rows(objCboYear.SelectedIndex)
                objTxtCuStart.Text = Format(CDate(drCurrentYear.Item("StartDate")), "dd MMM yyyy")
                objTxtCuEnd.Text = Format(CDate(drCurrentYear.Item("EndDate")), "dd MMM yyyy")
                objTxtCuReport.Text = Format(CDate(drCurrentYear.Item("ReportDate")), "dd MMM yyyy")

                objArray.Add(drCurrentYear.Item("ID"))
                objArray.Add(drCurrentYear.Item("FiscalYear"))
                drCurrentYear = Nothing

                Dim drPreviousYear As DataRow = objDtblYear.Rows(objCboYear.SelectedIndex - 1)
                objTxtCoStart.Text = Format(CDate(drPreviousYear.Item("StartDate")), "dd MMM yyyy")
                objTxtCoEnd.Text = Format(CDate(drPreviousYear.Item("EndDate")), "dd MMM yyyy")
                objTxtCoReport.Text = Format(CDate(drPreviousYear.Item("ReportDate")), "dd MMM yyyy")

                objArray.Add(drPreviousYear.Item("ID"))
                objArray.Add(drPreviousYear.Item("FiscalYear"))
                drPreviousYear = Nothing

            End If
        End If

        If objCboQuarter.Visible = True Then
            ' The quarter combo's rows depend on the year, so it is rebound with the new year's
            ' quarters, trimmed to two words, before the quarter routine reads its SelectedIndex.
            dtblQuarter = BindCbQuarter(objCboYear)
            Dim strArray() As String
            For Each drQuarter As DataRow In dtblQuarter.Rows
                strArray = Split(drQuarter.Item("Description"), " ")
                drQuarter.Item("Description") = strArray(0) & " " & strArray(1)
            Next
            objCboQuarter.DataSource = dtblQuarter
            objCboQuarter.DisplayMember = "Description"
            objCboQuarter.ValueMember = "ID"

            Call cboQuarterSelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                    objDtblYear, objCboYear, objCboQuarter, objRbtnYearToDate, objRbtnQuarter)
        ElseIf objCboMonth.Visible = True Then
            ' The month combo is rebound with the new year's months before the month routine
            ' indexes into it.
            Dim dtblMonth As DataTable = BindCbMonth(objCboYear)
            objCboMonth.DataSource = dtblMonth
            objCboMonth.DisplayMember = "Description"
            objCboMonth.ValueMember = "ID"

            Call cboMonthlySelectionCommittedChange(objArray, objTxtCuStart, objTxtCuEnd, objTxtCuReport, objTxtCoStart, objTxtCoEnd, objTxtCoReport, _
                                                    objDtblYear, objCboYear, objCboMonth, objRbtnYearToDate, objRbtnMonth)
        End If
    End Sub

    ''' <summary>
    ''' Fills the six boxes and objArray for the selected quarter. The Quarter radio compares the
    ''' quarter with the same position in the previous year; the YearToDate radio spans from the
    ''' first quarter up to the selected one. If neither radio is checked, nothing is written and
    ''' objArray is not cleared. Row lookups assume the quarter combo's positions match the rows of
    ''' the table fetched here.
    ''' </summary>
    Public Sub cboQuarterSelectionCommittedChange(ByVal objArray As ArrayList, ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                                  ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                                  ByVal objDtblYear As DataTable, _
                                                  ByVal objCboYear As TSi_ComboBox, ByVal objCboQuarter As TSi_ComboBox, _
                                                  ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnQuarter As TSi_RadioButton)
        Dim dtblQuarter, dtblQuarter2 As DataTable
        Dim indexCount As Integer
        

        ' In Quarter mode, objArray receives pairs of ID and Description: the current quarter's
        ' pair first, then the comparative pair where one is set.
        If objRbtnQuarter.Checked = True Then
            objArray.Clear()
            dtblQuarter = BindCbQuarter(objCboYear)
            ' The first year in the table has no previous year, so both the current and
            ' comparative dates come from this year's own quarters.
            If objCboYear.SelectedIndex - 1 < 0 Then
                ' Quarter index 0 of the first year: the same quarter fills both sets of boxes,
                ' and objArray holds a single pair.
                If objCboQuarter.SelectedIndex - 1 < 0 Then
                    Dim drFirstQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drFirstQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drFirstQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drFirstQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objTxtCuStart.Text = Format(CDate(drFirstQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drFirstQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drFirstQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drFirstQuarter.Item("ID"))
                    objArray.Add(drFirstQuarter.Item("Description"))
                    drFirstQuarter = Nothing
                Else
                    ' For a later quarter in the first year, this row and the row read below are
                    ' both Rows(SelectedIndex). Both sets of boxes therefore show the selected
                    ' quarter, and objArray holds its ID and Description twice.
                    Dim drCurrentQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drCurrentQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentQuarter.Item("ID"))
                    objArray.Add(drCurrentQuarter.Item("Description"))
                    drCurrentQuarter = Nothing

                    Dim drPreviousQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drPreviousQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drPreviousQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drPreviousQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drPreviousQuarter.Item("ID"))
                    objArray.Add(drPreviousQuarter.Item("Description"))
                    drPreviousQuarter = Nothing
                End If
            Else
                ' dtblQuarter2 holds the quarters of the year just before the selected one. A
                ' quarter is matched to the same row position there.
                dtblQuarter2 = BindCbQuarter2(objCboYear)
                If objCboQuarter.SelectedIndex - 1 < 0 Then
                    Dim drCurrentQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drCurrentQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentQuarter.Item("ID"))
                    objArray.Add(drCurrentQuarter.Item("Description"))
                    drCurrentQuarter = Nothing

                    ' Row 0 of the previous year's quarters. Unlike the branch below, this one has
                    ' no row-count check, so the previous year must have at least one quarter.
                    Dim drPreviousQuarter As DataRow = dtblQuarter2.Rows(objCboQuarter.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drPreviousQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drPreviousQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drPreviousQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drPreviousQuarter.Item("ID"))
                    objArray.Add(drPreviousQuarter.Item("Description"))
                    drPreviousQuarter = Nothing
                Else
                    Dim drCurrentQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drCurrentQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentQuarter.Item("ID"))
                    objArray.Add(drCurrentQuarter.Item("Description"))
                    drCurrentQuarter = Nothing

                    ' Guards against a previous year with fewer quarters. Example: with 2
                    ' earlier-year rows, selecting index 1 uses row 1, but index 3 falls to the
                    ' Else branch.
                    If objCboQuarter.SelectedIndex < dtblQuarter2.Rows.Count Then
                        Dim drPreviousQuarter As DataRow = dtblQuarter2.Rows(objCboQuarter.SelectedIndex)
                        objTxtCoStart.Text = Format(CDate(drPreviousQuarter.Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousQuarter.Item("EndDate")), "dd MMM yyyy")
                        objTxtCoReport.Text = Format(CDate(drPreviousQuarter.Item("ReportDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousQuarter.Item("ID"))
                        objArray.Add(drPreviousQuarter.Item("Description"))
                        drPreviousQuarter = Nothing
                    Else
                        ' With no matching quarter in the previous year, the comparative boxes
                        ' copy the current texts and objArray keeps only the current pair.
                        objTxtCoStart.Text = objTxtCuStart.Text
                        objTxtCoEnd.Text = objTxtCuEnd.Text
                        objTxtCoReport.Text = objTxtCuReport.Text
                    End If
                End If
            End If
        ElseIf objRbtnYearToDate.Checked = True Then
            ' In YearToDate mode, objArray receives triples of ID, Description and YearID. Each
            ' range starts at quarter row 0 of its year and ends at the selected position.
            objArray.Clear()
            dtblQuarter = BindCbQuarter(objCboYear)
            If objCboYear.SelectedIndex - 1 < 0 Then
                If objCboQuarter.SelectedIndex - 1 < 0 Then
                    ' Quarter 0 of the first year is both the start and the end of the range, so
                    ' both sets of boxes get identical dates.
                    Dim drFirstQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drFirstQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drFirstQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drFirstQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objTxtCuStart.Text = Format(CDate(drFirstQuarter.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drFirstQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drFirstQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drFirstQuarter.Item("ID"))
                    objArray.Add(drFirstQuarter.Item("Description"))
                    objArray.Add(drFirstQuarter.Item("YearID"))
                    drFirstQuarter = Nothing
                Else
                    ' Example: quarter index 2 takes the start date from row 0, and the end and
                    ' report dates from row 2. Both sets of boxes show this span, and objArray
                    ' holds row 2's triple.
                    Dim drCurrentQ4 As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(dtblQuarter.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCoStart.Text = Format(CDate(dtblQuarter.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentQ4.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drCurrentQ4.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drCurrentQ4.Item("ReportDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drCurrentQ4.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentQ4.Item("ID"))
                    objArray.Add(drCurrentQ4.Item("Description"))
                    objArray.Add(drCurrentQ4.Item("YearID"))
                    drCurrentQ4 = Nothing
                End If
            Else
                dtblQuarter2 = BindCbQuarter2(objCboYear)
                If objCboQuarter.SelectedIndex - 1 < 0 Then
                    ' Whatever the variable names suggest, drQ1Previous is quarter 0 of the
                    ' selected year (current boxes), and drQ2Current is quarter 0 of the previous
                    ' year (comparative boxes).
                    Dim drQ1Previous As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drQ1Previous.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drQ1Previous.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drQ1Previous.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drQ1Previous.Item("ID"))
                    objArray.Add(drQ1Previous.Item("Description"))
                    objArray.Add(drQ1Previous.Item("YearID"))
                    drQ1Previous = Nothing

                    Dim drQ2Current As DataRow = dtblQuarter2.Rows(objCboQuarter.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drQ2Current.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drQ2Current.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoReport.Text = Format(CDate(drQ2Current.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drQ2Current.Item("ID"))
                    objArray.Add(drQ2Current.Item("Description"))
                    objArray.Add(drQ2Current.Item("YearID"))
                    drQ2Current = Nothing
                Else
                    Dim drCurrentQuarter As DataRow = dtblQuarter.Rows(objCboQuarter.SelectedIndex)
                    ' The current span runs from this year's first quarter to the selected one;
                    ' its report date is the selected quarter's.
                    objTxtCuStart.Text = Format(CDate(dtblQuarter.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentQuarter.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuReport.Text = Format(CDate(drCurrentQuarter.Item("ReportDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentQuarter.Item("ID"))
                    objArray.Add(drCurrentQuarter.Item("Description"))
                    objArray.Add(drCurrentQuarter.Item("YearID"))
                    drCurrentQuarter = Nothing

                    ' If the previous year has a quarter at the same position, the comparative
                    ' span runs from that year's row 0 to that position. Otherwise the Else branch
                    ' ends the span at the previous year's last quarter.
                    If objCboQuarter.SelectedIndex < dtblQuarter2.Rows.Count Then
                        Dim drPreviousQuarter As DataRow = dtblQuarter2.Rows(objCboQuarter.SelectedIndex)
                        objTxtCoStart.Text = Format(CDate(dtblQuarter2.Rows(0).Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousQuarter.Item("EndDate")), "dd MMM yyyy")
                        objTxtCoReport.Text = Format(CDate(drPreviousQuarter.Item("ReportDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousQuarter.Item("ID"))
                        objArray.Add(drPreviousQuarter.Item("Description"))
                        objArray.Add(drPreviousQuarter.Item("YearID"))
                        drPreviousQuarter = Nothing
                    Else
                        ' Example: selected index 3 with three earlier-year quarters gives
                        ' indexCount 2, so the comparative span runs from row 0 to row 2, and row
                        ' 2's triple is added.
                        indexCount = dtblQuarter2.Rows.Count - 1
                        objTxtCoStart.Text = Format(CDate(dtblQuarter2.Rows(0).Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(dtblQuarter2.Rows(indexCount).Item("EndDate")), "dd MMM yyyy")
                        objTxtCoReport.Text = Format(CDate(dtblQuarter2.Rows(indexCount).Item("ReportDate")), "dd MMM yyyy")

                        objArray.Add(dtblQuarter2.Rows(indexCount).Item("ID"))
                        objArray.Add(dtblQuarter2.Rows(indexCount).Item("Description"))
                        objArray.Add(dtblQuarter2.Rows(indexCount).Item("YearID"))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the six boxes and objArray for the selected month. The Month radio compares single
    ''' months; the YearToDate radio spans from the first month up to the selected one. Start and
    ''' end dates come from month rows, but report dates come from the quarter whose ID equals the
    ''' month's QuarterID, looked up in the matching year's quarter table. If neither radio is
    ''' checked, nothing is written.
    ''' </summary>
    Public Sub cboMonthlySelectionCommittedChange(ByVal objArray As ArrayList, ByVal objTxtCuStart As TextBox, ByVal objTxtCuEnd As TextBox, ByVal objTxtCuReport As TextBox, _
                                                  ByVal objTxtCoStart As TextBox, ByVal objTxtCoEnd As TextBox, ByVal objTxtCoReport As TextBox, _
                                                  ByVal objDtblYear As DataTable, ByVal objCboYear As TSi_ComboBox, _
                                                  ByVal objCboMonth As TSi_ComboBox, _
                                                  ByVal objRbtnYearToDate As TSi_RadioButton, ByVal objRbtnMonth As TSi_RadioButton)
        Dim dtblMonth, dtblMonthPrevious, dtblQuarter, dtblQuarter2 As DataTable
        ' Despite the prefix, these hold Int16 quarter IDs read from the month rows' QuarterID
        ' column.
        Dim strQuarterID, strQuarterID2 As Int16

        ' In Month mode, objArray receives ID and Description pairs for months, current first and
        ' comparative second where one is set.
        If objRbtnMonth.Checked = True Then
            objArray.Clear()
            dtblMonth = BindCbMonth(objCboYear)
            ' The first year has no previous year, so both sets of boxes take this year's month
            ' data.
            If objCboYear.SelectedIndex - 1 < 0 Then
                If objCboMonth.SelectedIndex - 1 < 0 Then
                    Dim drFirstMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drFirstMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drFirstMonth.Item("EndDate")), "dd MMM yyyy")

                    objTxtCuStart.Text = Format(CDate(drFirstMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drFirstMonth.Item("EndDate")), "dd MMM yyyy")


                    objArray.Add(drFirstMonth.Item("ID"))
                    objArray.Add(drFirstMonth.Item("Description"))

                    ' Report dates are not read from the month row. They come from the quarter row
                    ' whose ID matches the month's QuarterID; the loop scans every row, so if IDs
                    ' repeat, the last match wins.
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drFirstMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then
                            objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                            objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drFirstMonth = Nothing
                Else
                    ' For a later month in the first year, the selected month fills both sets of
                    ' boxes and objArray holds one pair.
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))

                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then
                            objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                            objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drCurrentMonth = Nothing
                End If
            Else
                ' dtblMonthPrevious holds the months of the year just before the selected one,
                ' matched by row position.
                dtblMonthPrevious = bindCbMonthPrevious(objCboYear)
                If objCboMonth.SelectedIndex - 1 < 0 Then
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        ' Only the current report box is set from this year's quarters; the
                        ' comparative report date is looked up later in the previous year's
                        ' quarter table.
                        If drRow.Item("ID") = strQuarterID Then objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                    Next
                    drCurrentMonth = Nothing

                    ' Month row 0 of the previous year. This branch does not check the row count,
                    ' so the previous year must have at least one month.
                    Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(objCboMonth.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drPreviousMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drPreviousMonth.Item("ID"))
                    objArray.Add(drPreviousMonth.Item("Description"))

                    ' The previous month's QuarterID belongs to the previous year, so the lookup
                    ' uses BindCbQuarter2's table rather than this year's quarters.
                    dtblQuarter2 = BindCbQuarter2(objCboYear)
                    strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                    For Each drRow As DataRow In dtblQuarter2.Rows()
                        If drRow.Item("ID") = strQuarterID2 Then objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                    Next
                    drPreviousMonth = Nothing
                Else
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                    Next
                    drCurrentMonth = Nothing

                    ' This chunk of codes are to cater current fiscal year.
                    ' eg: current fiscal year 2008
                    ' if user select month jan, will take previous fiscal year 2007 month jan to make comparison
                    If objCboMonth.SelectedIndex + 1 > dtblMonthPrevious.Rows.Count Then
                        ' Example: SelectedIndex 5 with 3 earlier-year months gives 6 > 3, so row
                        ' 2 (the last) is used, and its quarter supplies the comparative report
                        ' date.
                        Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(dtblMonthPrevious.Rows.Count - 1)
                        objTxtCoStart.Text = Format(CDate(drPreviousMonth.Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousMonth.Item("ID"))
                        objArray.Add(drPreviousMonth.Item("Description"))

                        dtblQuarter2 = BindCbQuarter2(objCboYear)
                        strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                        For Each drRow As DataRow In dtblQuarter2.Rows()
                            If drRow.Item("ID") = strQuarterID2 Then objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        Next
                        drPreviousMonth = Nothing
                    Else

                        ' When the previous year has a month at the same position, that month is
                        ' the comparative. Its pair is added after the current month's pair.
                        Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(objCboMonth.SelectedIndex)

                        objTxtCoStart.Text = Format(CDate(drPreviousMonth.Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousMonth.Item("ID"))
                        objArray.Add(drPreviousMonth.Item("Description"))
                        dtblQuarter2 = BindCbQuarter2(objCboYear)
                        strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                        For Each drRow As DataRow In dtblQuarter2.Rows()
                            If drRow.Item("ID") = strQuarterID2 Then objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        Next
                        drPreviousMonth = Nothing
                    End If
                End If
            End If
        ElseIf objRbtnYearToDate.Checked = True Then
            ' year to date
            objArray.Clear()
            ' In YearToDate mode, objArray receives ID, Description and YearID triples. Each span
            ' starts at month row 0 of its year.
            dtblMonth = BindCbMonth(objCboYear)
            If objCboYear.SelectedIndex - 1 < 0 Then
                If objCboMonth.SelectedIndex - 1 < 0 Then
                    ' Month 0 of the first year both starts and ends the span, so both sets of
                    ' boxes show that month, with report dates from its quarter.
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))
                    objArray.Add(drCurrentMonth.Item("YearID"))
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then
                            objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                            objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drCurrentMonth = Nothing
                Else
                    ' Although named drPreviousMonth, this is the selected month of the same first
                    ' year. Example: index 4 gives a span from row 0's start to row 4's end, in
                    ' both sets of boxes.
                    Dim drPreviousMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(dtblMonth.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCuStart.Text = Format(CDate(dtblMonth.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drPreviousMonth.Item("ID"))
                    objArray.Add(drPreviousMonth.Item("Description"))
                    objArray.Add(drPreviousMonth.Item("YearID"))

                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drPreviousMonth.Item("QuarterID"))

                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then
                            objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                            objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drPreviousMonth = Nothing
                End If
            Else
                ' For a later year, the comparative span is built from the previous year's months
                ' fetched through bindCbMonthPrevious.
                dtblMonthPrevious = bindCbMonthPrevious(objCboYear)
                If objCboMonth.SelectedIndex - 1 < 0 Then
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    objTxtCuStart.Text = Format(CDate(drCurrentMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))
                    objArray.Add(drCurrentMonth.Item("YearID"))
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))
                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                    Next
                    drCurrentMonth = Nothing

                    ' Row 0 of the previous year's months is both the start and the end of the
                    ' comparative span when the first month is selected.
                    Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(objCboMonth.SelectedIndex)
                    objTxtCoStart.Text = Format(CDate(drPreviousMonth.Item("StartDate")), "dd MMM yyyy")
                    objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")


                    objArray.Add(drPreviousMonth.Item("ID"))
                    objArray.Add(drPreviousMonth.Item("Description"))
                    objArray.Add(drPreviousMonth.Item("YearID"))

                    dtblQuarter2 = BindCbQuarter2(objCboYear)
                    strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                    For Each drRow As DataRow In dtblQuarter2.Rows()
                        If drRow.Item("ID") = strQuarterID2 Then
                            objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drPreviousMonth = Nothing
                Else
                    Dim drCurrentMonth As DataRow = dtblMonth.Rows(objCboMonth.SelectedIndex)
                    ' The current span runs from this year's first month to the selected month;
                    ' its report date comes from the selected month's quarter.
                    objTxtCuStart.Text = Format(CDate(dtblMonth.Rows(0).Item("StartDate")), "dd MMM yyyy")
                    objTxtCuEnd.Text = Format(CDate(drCurrentMonth.Item("EndDate")), "dd MMM yyyy")

                    objArray.Add(drCurrentMonth.Item("ID"))
                    objArray.Add(drCurrentMonth.Item("Description"))
                    objArray.Add(drCurrentMonth.Item("YearID"))
                    dtblQuarter = BindCbQuarter(objCboYear)
                    strQuarterID = CShort(drCurrentMonth.Item("QuarterID"))
                    For Each drRow As DataRow In dtblQuarter.Rows()
                        If drRow.Item("ID") = strQuarterID Then
                            objTxtCuReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        End If
                    Next
                    drCurrentMonth = Nothing

                    ' The same-position check as in Month mode, written as "<" rather than "+ 1
                    ' >". Example: index 2 with 3 earlier-year months uses row 2, while index 3
                    ' falls to the Else branch.
                    If objCboMonth.SelectedIndex < dtblMonthPrevious.Rows.Count Then
                        Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(objCboMonth.SelectedIndex)
                        objTxtCoStart.Text = Format(CDate(dtblMonthPrevious.Rows(0).Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousMonth.Item("ID"))
                        objArray.Add(drPreviousMonth.Item("Description"))
                        objArray.Add(drPreviousMonth.Item("YearID"))
                        dtblQuarter2 = BindCbQuarter2(objCboYear)
                        strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                        For Each drRow As DataRow In dtblQuarter2.Rows()
                            If drRow.Item("ID") = strQuarterID2 Then objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        Next
                        drPreviousMonth = Nothing
                    Else
                        ' Falls back to the previous year's last month as the span end, so with 3
                        ' earlier-year rows, any index of 3 or more ends at row 2.
                        Dim drPreviousMonth As DataRow = dtblMonthPrevious.Rows(dtblMonthPrevious.Rows.Count - 1)
                        objTxtCoStart.Text = Format(CDate(dtblMonthPrevious.Rows(0).Item("StartDate")), "dd MMM yyyy")
                        objTxtCoEnd.Text = Format(CDate(drPreviousMonth.Item("EndDate")), "dd MMM yyyy")

                        objArray.Add(drPreviousMonth.Item("ID"))
                        objArray.Add(drPreviousMonth.Item("Description"))
                        objArray.Add(drPreviousMonth.Item("YearID"))
                        dtblQuarter2 = BindCbQuarter2(objCboYear)
                        strQuarterID2 = CShort(drPreviousMonth.Item("QuarterID"))
                        For Each drRow As DataRow In dtblQuarter2.Rows()
                            If drRow.Item("ID") = strQuarterID2 Then objTxtCoReport.Text = Format(CDate(drRow.Item("ReportDate")), "dd MMM yyyy")
                        Next
                        drPreviousMonth = Nothing
                    End If
                End If
            End If
        End If
    End Sub

    'Anti-Dilution report

    Private Function sqlDateLiteral(ByVal strDate As String) As String
        ' CDate parses strDate with the current culture, and the result is written as a
        ' hash-delimited literal using invariant digits. For example, a date parsed as 5 March
        ' 2008 becomes "#2008-03-05 00:00:00#". A string that cannot be parsed makes CDate throw.
        Return "#" & CDate(strDate).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

    ''' <summary>
    ''' Returns OrdShare rows issued on or before strEndDate, joined to the revision rows for one
    ''' instrument (intID). The column aliases RatioFrom, RatioTo and, for options and warrants,
    ''' ExerPriceRatio give callers one shape across instrument types. strStartDate and intTransID
    ''' are used only by the transaction variants.
    ''' </summary>
    Public Function AntiDilutionGetReviseData(ByVal strQuerryType As String, ByVal strStartDate As String, ByVal strEndDate As String, ByVal intID As Integer, Optional ByVal intTransID As Integer = 0) As DataTable
        Dim strSql As String = ""
        ' Types outside the listed cases leave strSql at its initial value before it is passed to
        ' dtblMain.
        Select Case strQuerryType
            Case "prefShare"
                ' Preference shares are matched through the revision table's PrefSubCatID and
                ' PrefShare.SubCategoryID, so c.ID selects the preference share and its
                ' subcategory selects the revision rows.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.PrefShareFrom AS RatioFrom, b.PrefShareTo AS RatioTo " & _
                        "FROM (OrdShare AS a INNER JOIN ShareRevisionPref AS b ON a.ID = b.OrdShareID) INNER JOIN PrefShare AS c " & _
                        "ON b.PrefSubCatID = c.SubCategoryID " & _
                        "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID
            Case "loanStock"
                ' Loan stock follows the preference share pattern, joining on LSSubCatID against
                ' LoanStock.SubCategoryID.
                strSQL = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.LSFrom AS RatioFrom, b.LSTo AS RatioTo " & _
                            "FROM (OrdShare AS a INNER JOIN ShareRevisonLS AS b ON a.ID = b.OrdShareID) " & _
                            "INNER JOIN LoanStock AS c ON b.LSSubCatID = c.SubCategoryID " & _
                            "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID
            Case "option"
                ' Options join on the revision row's OptionID directly against Options.ID, not
                ' through a subcategory, and add the exercise-price column.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.OptionsFrom AS RatioFrom, b.OptionsTo AS RatioTo, b.OptionsExecPrice AS ExerPriceRatio FROM (OrdShare AS a INNER JOIN ShareRevisionOption AS b ON a.ID = b.OrdShareID) INNER JOIN Options as c ON b.OptionID = c.ID WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID
            Case "warrant"
                ' Warrants are matched against the Options table through WarrantSubCatID and
                ' SubCategoryID, and also return the exercise-price column.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.WarrantFrom AS RatioFrom, b.WarrantTo AS RatioTo, b.WarrantExecPrice AS ExerPriceRatio FROM (OrdShare AS a INNER JOIN ShareRevisionWarrant as b ON a.ID = b.OrdShareID) INNER JOIN Options as c ON b.WarrantSubCatID = c.SubCategoryID WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID
            Case "prefShareConv"
                ' The conversion and redemption variants add a transaction join and two filters:
                ' TransDate on or after strStartDate, and transaction ID equal to intTransID. With
                ' the default of 0, only a transaction row whose ID is 0 would match.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.PrefShareFrom AS RatioFrom, b.PrefShareTo AS RatioTo " & _
                         "FROM ((OrdShare AS a INNER JOIN ShareRevisionPref AS b ON a.ID = b.OrdShareID) " & _
                         "INNER JOIN PrefShare AS c ON b.PrefSubCatID = c.SubCategoryID) " & _
                         "INNER JOIN PrefTrans AS d ON c.ID = d.PresShareID " & _
                         "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                         " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "prefShareRedemp"
                strSql = "SELECT  a.ID, a.TypeOfShareID, a.IssueDate, b.PrefShareFrom AS RatioFrom, b.PrefShareTo AS RatioTo " & _
                      "FROM ((OrdShare AS a INNER JOIN ShareRevisionPref AS b ON a.ID = b.OrdShareID) " & _
                      "INNER JOIN PrefShare AS c ON b.PrefSubCatID = c.SubCategoryID) " & _
                      "INNER JOIN PrefRedemption AS d ON c.ID = d.PresShareID " & _
                      "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                      " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "loanStockConv"
                ' Loan stock conversions use the same revision join as "loanStock", restricted to
                ' one LoanStockTrans row dated on or after the start date.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.LSFrom AS RatioFrom, b.LSTo AS RatioTo " & _
                       "FROM ((OrdShare AS a INNER JOIN ShareRevisonLS AS b ON a.ID = b.OrdShareID) " & _
                       "INNER JOIN LoanStock AS c ON b.LSSubCatID = c.SubCategoryID) " & _
                       "INNER JOIN LoanStockTrans AS d ON c.ID = d.LoanStockID " & _
                       "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                       " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "loanStockRedemp"
                ' Loan stock redemptions have the same shape as conversions but filter on the
                ' LoanStockRedemption table.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.LSFrom AS RatioFrom, b.LSTo AS RatioTo " & _
                       "FROM ((OrdShare AS a INNER JOIN ShareRevisonLS AS b ON a.ID = b.OrdShareID) " & _
                       "INNER JOIN LoanStock AS c ON b.LSSubCatID = c.SubCategoryID) " & _
                       "INNER JOIN LoanStockRedemption AS d ON c.ID = d.LoanStockID " & _
                       "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                       " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "optionConvert"
                ' Option conversions keep the direct OptionID join and add OptionTrans, keyed by
                ' the same option ID.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.OptionsFrom AS RatioFrom, b.OptionsTo AS RatioTo, b.OptionsExecPrice AS ExerPriceRatio " & _
                       "FROM ((OrdShare AS a INNER JOIN ShareRevisionOption AS b ON a.ID = b.OrdShareID) " & _
                       "INNER JOIN Options AS c ON b.OptionID = c.ID) " & _
                       "INNER JOIN OptionTrans AS d ON c.ID = d.OptionID " & _
                       "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                       " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "warrantConvert"
                ' Warrant conversions join OptionTrans through the Options row found by
                ' subcategory, so d.OptionID is compared with that Options row's ID.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.WarrantFrom AS RatioFrom, b.WarrantTo AS RatioTo, b.WarrantExecPrice AS ExerPriceRatio " & _
                       "FROM ((OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID) " & _
                       "INNER JOIN Options AS c ON b.WarrantSubCatID = c.SubCategoryID) " & _
                       "INNER JOIN OptionTrans AS d ON c.ID = d.OptionID " & _
                       "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                       " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "optionLapse"
                ' Option lapses have the same shape as option conversions, but the transaction
                ' comes from OptionRedemption.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.OptionsFrom AS RatioFrom, b.OptionsTo AS RatioTo, b.OptionsExecPrice AS ExerPriceRatio " & _
                        "FROM ((OrdShare AS a INNER JOIN ShareRevisionOption AS b ON a.ID = b.OrdShareID) " & _
                        "INNER JOIN Options AS c ON b.OptionID = c.ID) " & _
                        "INNER JOIN OptionRedemption AS d ON c.ID = d.OptionID " & _
                        "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                        " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
            Case "warrantLapse"
                ' Warrant lapses combine the warrant subcategory join with OptionRedemption,
                ' filtered like the other transaction variants.
                strSql = "SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.WarrantFrom AS RatioFrom, b.WarrantTo AS RatioTo, b.WarrantExecPrice AS ExerPriceRatio " & _
                        "FROM ((OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID) " & _
                        "INNER JOIN Options AS c ON b.WarrantSubCatID = c.SubCategoryID) " & _
                        "INNER JOIN OptionRedemption AS d ON c.ID = d.OptionID " & _
                        "WHERE a.IssueDate <= " & sqlDateLiteral(strEndDate) & " AND c.ID = " & intID & _
                        " AND d.TransDate >= " & sqlDateLiteral(strStartDate) & " AND d.ID = " & intTransID
        End Select

        ' The integers are concatenated directly into the SQL text, and the dates go through
        ' sqlDateLiteral. The finished string is run by clsLibrary.dtblMain, whose table is
        ' returned unchanged.
        AntiDilutionGetReviseData = clsLibrary.dtblMain(strSql)

    End Function

End Module
