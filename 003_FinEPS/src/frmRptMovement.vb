Imports Microsoft.Reporting.WinForms

''' <summary>
''' Movements in Option/Warrant: the period and the securities are picked as on RptParam,
''' frmMovementLoading runs clsMovementPrepareReport, and dtblReport is shown in the viewer.
''' </summary>
Public Class frmRptMovement

    Dim intMrkPriceRecordType As Short
    Dim intPnLReportType As Int16
    Dim dtYear As DataTable
    Dim arSelectedYrID As ArrayList
    Dim objPreReport As clsMovementPrepareReport

    Private Sub frmRptMovement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetSystemSettings()
        intMrkPriceRecordType = sysArL(0)
        intPnLReportType = sysArL(1)
        arSelectedYrID = New ArrayList
        dtYear = clsReportLibrary.BindCbYear()
        rdbOption.Checked = True
        rdbYearly.Checked = True
    End Sub

    ' Each period choice fills the combos, the six date boxes and arSelectedYrID through clsReportLibrary.
    Private Sub rdbYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearly.CheckedChanged
        If rdbYearly.Checked Then rptRbtnYearClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "MovementReport")
    End Sub

    Private Sub rdbYearToDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearToDate.CheckedChanged
        If rdbYearToDate.Checked Then rptRbtnYearToDateClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                             rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, intPnLReportType, "MovementReport")
    End Sub

    Private Sub rdbQuarter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbQuarter.CheckedChanged
        If rdbQuarter.Checked Then rptRbtnQuarterClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                       rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "MovementReport")
    End Sub

    Private Sub rdbMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMonth.CheckedChanged
        If rdbMonth.Checked Then rptRbtnMonthClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "MovementReport")
    End Sub

    Private Sub CbYear_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbYear.SelectionChangeCommitted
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

        Me.Enabled = True
        frmMDI.Enabled = True
    End Sub

    Private Sub prepareReport()
        Dim rptParam(1) As ReportParameter
        objPreReport = New clsMovementPrepareReport
        ' ShowDialog returns once the loader's thread has run Main, so dtblReport is ready.
        Dim objLoading As New frmMovementLoading(rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, rdbOption, rdbWarrant, objPreReport, dtYear, _
                                                 cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, arSelectedYrID, intPnLReportType)
        objLoading.ShowDialog()

        With rptVw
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
            .LocalReport.ReportPath = Application.StartupPath & "\rdlc\Option Warrant Report\rptMovement.rdlc"

            If rdbOption.Checked Then
                rptParam(0) = New ReportParameter("ReportName", "FinEPS Movement in Option Report")
            Else
                rptParam(0) = New ReportParameter("ReportName", "FinEPS Movement in Warrant Report")
            End If
            rptParam(1) = New ReportParameter("CompanyName", strCompanyName)
            .LocalReport.SetParameters(rptParam)
            .LocalReport.DataSources.Add(New ReportDataSource("ds_dtblMovementReport", objPreReport.dtblReport))
            .RefreshReport()
            .Enabled = True
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        closeForm(Me)
    End Sub
End Class
