Imports Microsoft.Reporting.WinForms

''' <summary>
''' Details of Option/Warrants Exercised: the period and the securities are picked as on RptParam,
''' frmExerciseLoading runs clsExercisePerpareReport, and dtblExercise is shown in the viewer.
''' frmRptMovement is this screen for its own report: it sets the fields below and LoadReport.
''' </summary>
Public Class frmRptExercise

    ''' <summary>
    ''' Set from sysArL(0) on load and passed only to MarketPriceValidation when the report is
    ''' requested.
    ''' </summary>
    Dim intMrkPriceRecordType As Short
    ''' <summary>
    ''' Protected so that an overriding LoadReport can hand it to its loader. It also reaches the
    ''' year-to-date handler, the only period handler that takes it.
    ''' </summary>
    Protected intPnLReportType As Int16
    Protected dtYear As DataTable
    ''' <summary>
    ''' Filled by the period handlers and combos below, then passed to the loader. It must exist
    ''' before any radio button is checked on load.
    ''' </summary>
    Protected arSelectedYrID As ArrayList
    ''' <summary>
    ''' Replaced on every LoadReport call, so each display starts from a new preparer.
    ''' frmRptMovement uses its own local preparer instead.
    ''' </summary>
    Dim objPreReport As clsExercisePerpareReport
    ' The report's right code for clsReportLibrary, its rdlc, titles and data source.
    Protected strRightCode As String = "ExerciseReport"
    Protected strReportFile As String = "rptExercise.rdlc"
    Protected strOptionTitle As String = "FinEPS Details of Option Exercised Report"
    Protected strWarrantTitle As String = "FinEPS Details of Warrant Exercised Report"
    Protected strDataSource As String = "ds_dtblExerciseReport"

    Private Sub frmRptExercise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetSystemSettings()
        ' The market-price record type and P&L report type come from the first two entries of
        ' sysArL.
        intMrkPriceRecordType = sysArL(0)
        intPnLReportType = sysArL(1)
        ' Both the list and dtYear are assigned before the radio buttons are set. Setting Checked
        ' raises CheckedChanged, which hands them to clsReportLibrary.
        arSelectedYrID = New ArrayList
        dtYear = clsReportLibrary.BindCbYear()
        ' Setting rdbYearly after rdbOption runs rptRbtnYearClick during Load, so the form opens
        ' with the yearly period already filled.
        rdbOption.Checked = True
        rdbYearly.Checked = True
    End Sub

    ' Each period choice fills the combos, the six date boxes and arSelectedYrID through clsReportLibrary.
    Private Sub rdbYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearly.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well, so the Checked test keeps the
        ' work to the newly chosen period.
        If rdbYearly.Checked Then rptRbtnYearClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, strRightCode)
    End Sub

    Private Sub rdbYearToDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearToDate.CheckedChanged
        If rdbYearToDate.Checked Then rptRbtnYearToDateClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                             rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, intPnLReportType, strRightCode)
    End Sub

    Private Sub rdbQuarter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbQuarter.CheckedChanged
        If rdbQuarter.Checked Then rptRbtnQuarterClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                       rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, strRightCode)
    End Sub

    Private Sub rdbMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMonth.CheckedChanged
        If rdbMonth.Checked Then rptRbtnMonthClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, strRightCode)
    End Sub

    Private Sub CbYear_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbYear.SelectionChangeCommitted
        ' The year combo passes all four period buttons. The quarter and month combos pass only
        ' their own button and year-to-date.
        cboYearSelectionCommitedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                       rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth)
    End Sub

    Private Sub cbQuarter_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbQuarter.SelectionChangeCommitted
        cboQuarterSelectionCommittedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbQuarter, rdbYearToDate, rdbQuarter)
    End Sub

    Private Sub cbMonth_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonth.SelectionChangeCommitted
        cboMonthlySelectionCommittedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, rdbYearToDate, rdbMonth)
    End Sub

    Private Sub btnDisplayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayReport.Click
        ' The form and the MDI parent stay disabled while the check and the loader run.
        Me.Enabled = False
        frmMDI.Enabled = False

        ' The market prices of the period's options or warrants must be there, as for the EPS report.
        If MarketPriceValidation(cuStartDate.Text, cuEndDate.Text, intMrkPriceRecordType, rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, _
                                 CbYear, cbQuarter, cbMonth, coStartDate.Text, coEndDate.Text, dtYear) Then
            prepareReport()
        End If

        ' These run whether or not validation passed, so a failed check still gives control back
        ' to the user.
        Me.Enabled = True
        frmMDI.Enabled = True
    End Sub

    ' Runs the report's loader and returns the table it filled.
    Protected Overridable Function LoadReport() As DataTable
        ' A new preparer each time keeps the previous run's table from being returned.
        objPreReport = New clsExercisePerpareReport
        ' ShowDialog returns once the loader's thread has run main, so dtblExercise is ready.
        Dim objLoading As New frmExerciseLoading(rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, rdbOption, rdbWarrant, objPreReport, _
                                                 cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, arSelectedYrID, intPnLReportType)
        objLoading.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here by
        ' hand.
        objLoading.Dispose()
        Return objPreReport.dtblExercise
    End Function

    Private Sub prepareReport()
        ' A VB upper bound of 1 gives two slots, one for ReportName and one for CompanyName.
        Dim rptParam(1) As ReportParameter
        Dim dtblReport As DataTable = LoadReport()

        With rptVw
            ' Reset gives the viewer a fresh LocalReport, so the data source added below does not
            ' pile onto one from an earlier display.
            .Reset()
            .ProcessingMode = ProcessingMode.Local
            ' Trial builds can view reports but cannot print or export them.
            If blnTrialVersion = True Then
                .ShowPrintButton = False
                .ShowExportButton = False
            Else
                .ShowPrintButton = True
                .ShowExportButton = True
            End If
            ' The rdlc is loaded from a folder under the executable's directory, so strReportFile
            ' must name a file that ships there.
            .LocalReport.ReportPath = Application.StartupPath & "\rdlc\Option Warrant Report\" & strReportFile

            ' rdbWarrant is not tested. Any state other than Option checked gets the warrant
            ' title.
            If rdbOption.Checked Then
                rptParam(0) = New ReportParameter("ReportName", strOptionTitle)
            Else
                rptParam(0) = New ReportParameter("ReportName", strWarrantTitle)
            End If
            rptParam(1) = New ReportParameter("CompanyName", strCompanyName)
            ' The names ReportName and CompanyName must match parameters declared in the rdlc, or
            ' SetParameters fails.
            .LocalReport.SetParameters(rptParam)
            ' strDataSource must equal the dataset name inside the rdlc. A subclass that changes
            ' strReportFile must change this too, as frmRptMovement does.
            .LocalReport.DataSources.Add(New ReportDataSource(strDataSource, dtblReport))
            .RefreshReport()
            .Enabled = True
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        closeForm(Me)
    End Sub
End Class
