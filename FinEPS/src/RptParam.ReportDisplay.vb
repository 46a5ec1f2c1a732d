' Lets the user pick a reporting period, checks that the data the EPS calculation needs is
' present, runs the calculation behind a modal loading form and shows the results in a local
' ReportViewer. On load, the stored system settings are read and the yearly option is selected,
' which fills the period combos, date boxes and arSelectedYrID. The display button validates, then
' calls prepareReport, which creates objPreReport, lets frmLoading work with it and binds its EPS
' table. Later tree selections rebind the viewer to other tables of that same objPreReport, so
' they depend on prepareReport having run first.
Imports Microsoft.Reporting.WinForms
Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These date boxes, with cuStartDate, cuEndDate and coStartDate, are filled by the period
    ''' helpers and read as text by frmLoading and MarketPriceValidation.
    ''' </summary>
    Friend WithEvents cuReportDate As System.Windows.Forms.TextBox
    Friend WithEvents coReportDate As System.Windows.Forms.TextBox
    Friend WithEvents coEndDate As System.Windows.Forms.TextBox
    Friend WithEvents TVRpt As System.Windows.Forms.TreeView
    Friend WithEvents rptVwMain As Microsoft.Reporting.WinForms.ReportViewer

    ''' <summary>
    ''' These settings come from sysArL in RptParam_Load and are passed unchanged to frmLoading;
    ''' intMrkPriceRecordType also goes to MarketPriceValidation.
    ''' </summary>
    Dim intMrkPriceRecordType As Short
    Dim intMrkPriceCalMethod As Short
    Dim intImpactOfRIonConvSecurities As Short
    Dim intRISplitPeriod As Short
    ''' <summary>
    ''' Created anew on each display; every tree report reads its table from this instance.
    ''' </summary>
    Dim objPreReport As clsPrepareReport
    'Microsoft.Reporting.WinForms.ReportDataSource
    Dim rdsEPS As ReportDataSource

    ''' <summary>
    ''' Builds the EPS result set through frmLoading and shows the main EPS report, then re-enables
    ''' the tree, this form and the MDI parent that btnDisplayReport_Click disabled.
    ''' </summary>
    Private Sub prepareReport()
        ' Holds the two parameters every report here takes, at indexes 0 and 1.
        Dim rpvParam(1) As ReportParameter
        ' A fresh instance per run, so tables from an earlier period are not reused.
        objPreReport = New clsPrepareReport
        Dim objLoading As New frmLoading(rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, objPreReport, dtYear, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, arSelectedYrID, intPnLReportType, intMrkPriceRecordType, intMrkPriceCalMethod, intImpactOfRIonConvSecurities, intRISplitPeriod)
        ' ShowDialog blocks until frmLoading closes, so dtEPS is read below only after the loading
        ' form has worked with objPreReport.
        objLoading.ShowDialog()
        objLoading.Dispose()

        With rptVwMain
            ' Reset clears the previous report definition and data sources; without it
            ' DataSources.Add would stack a second source on the one from the last report shown.
            .Reset()
            .ProcessingMode = ProcessingMode.Local
            ' The trial build shows the report but hides printing and exporting.
            If blnTrialVersion Then
                .ShowPrintButton = False
                .ShowExportButton = False
            Else
                .ShowPrintButton = True
                .ShowExportButton = True
            End If

            ' The rdlc file is looked up in a folder below the executable's startup folder.
            .LocalReport.ReportPath = Application.StartupPath & "\rdlc\EPS Report\rptEPS.rdlc"

            ' "ds_dtEPS" has to match the dataset name declared in rptEPS.rdlc, or the report
            ' finds no data.
            rdsEPS = New ReportDataSource("ds_dtEPS", objPreReport.dtEPS)

            rpvParam(0) = New Microsoft.Reporting.WinForms.ReportParameter("ReportName", "FinEPS EPS Report")
            rpvParam(1) = New Microsoft.Reporting.WinForms.ReportParameter("CompanyName", strCompanyName)

            ' Both parameter names must be declared in the rdlc; the tree reports pass the same
            ' two names through reportViewer.
            .LocalReport.SetParameters(New ReportParameter() {rpvParam(0), rpvParam(1)})

            .LocalReport.DataSources.Add(rdsEPS)

            ' Renders the report with the source and parameters set above.
            .RefreshReport()

            .Enabled = True
        End With

        ' The tree is re-enabled only after a run, once objPreReport holds tables for its reports.
        TVRpt.Enabled = True
        Me.Enabled = True
        frmMDI.Enabled = True

    End Sub


    ''' <summary>
    ''' Disabling this form and the MDI parent keeps the user from starting a second run; they are
    ''' re-enabled either at the end of prepareReport or in the Else branch when validation fails.
    ''' </summary>
    Private Sub btnDisplayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayReport.Click
        Me.Enabled = False
        frmMDI.Enabled = False

        If btnDisplayValidation() = True Then
            prepareReport()
        Else
            Me.Enabled = True
            frmMDI.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Runs the checks a report rests on, in order, and stops at the first that fails: profit or
    ''' loss for every month (or quarter) of the period, the market prices, then the dividend,
    ''' interest and discount schedules of the preference shares and loan stocks in the period.
    ''' </summary>
    Private Function btnDisplayValidation() As Boolean
        ' When profit is kept monthly (the same setting that enables rdbMonth in RptParam_Load)
        ' each month must have a profit figure; otherwise each quarter is checked.
        If intPnLReportType = enuRecType.Adj Then
            If Not checkMonthlyProfitLoss() Then Return False
        Else
            If Not checkQuarterProfitLoss() Then Return False
        End If
        ' The market price check receives the period as text from the date boxes plus the period
        ' radio buttons and combos, so it can work out which prices are required.
        If Not MarketPriceValidation(cuStartDate.Text, cuEndDate.Text, intMrkPriceRecordType, rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, _
                                     CbYear, cbQuarter, cbMonth, coStartDate.Text, coEndDate.Text, dtYear) Then Return False
        ' AndAlso short-circuits, so checks run left to right and the first False skips the rest:
        ' preference shares, then loan stock (CheckLSDividend pair), then the CheckDLSDividend
        ' pair.
        Return CheckPrefDividend("PrefShare") AndAlso CheckPrefDividendZeroAmt("PrefShare") _
            AndAlso CheckLSDividend("LoanStock") AndAlso CheckLSDividendZeroAmt("LoanStock") _
            AndAlso CheckDLSDividend("LoanStock") AndAlso CheckDLSDividendZeroAmt("LoanStock")
    End Function

    ''' <summary>
    ''' Reads the settings, limits the period choices to what the profit data supports, then selects
    ''' the yearly period so the date boxes are filled before the user acts.
    ''' </summary>
    Private Sub RptParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sysArL holds the Systems row: market price type, profit source (0 monthly, 1 quarterly),
        ' market price method, impact of a rights issue on convertibles, rights issue split period.
        Call GetSystemSettings()
        ' Each sysArL entry is converted to Short on assignment; the order of entries follows the
        ' comment above.
        intMrkPriceRecordType = sysArL(0)
        intPnLReportType = sysArL(1)
        intMrkPriceCalMethod = sysArL(2)
        intImpactOfRIonConvSecurities = sysArL(3)
        intRISplitPeriod = sysArL(4)
        ' Profit entered by quarter gives no monthly report.
        rdbMonth.Enabled = (intPnLReportType = enuRecType.Adj)
        ' The list is created before any period handler runs, since each handler fills it with the
        ' selected year IDs.
        arSelectedYrID = New ArrayList
        ' dtYear must be bound before the next line, because setting Checked raises
        ' rdbYearly_CheckedChanged, which reads dtYear and CbYear.
        dtYear = clsReportLibrary.BindCbYear()
        ' Setting Checked raises rdbYearly_CheckedChanged, which fills the combos and date boxes.
        rdbYearly.Checked = True
    End Sub

    ' Each period choice fills the combos, the six date boxes and arSelectedYrID through clsReportLibrary.
    Private Sub rdbYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearly.CheckedChanged
        ' The Checked test matters because CheckedChanged also fires on the button being cleared
        ' when another option is chosen.
        If rdbYearly.Checked Then rptRbtnYearClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "EPSReport")
    End Sub

    Private Sub rdbYearToDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbYearToDate.CheckedChanged
        ' Unlike the other period helpers, year-to-date also receives intPnLReportType, so the
        ' range it builds can depend on whether profit is kept by month or quarter.
        If rdbYearToDate.Checked Then rptRbtnYearToDateClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                             rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, intPnLReportType, "EPSReport")
    End Sub

    Private Sub rdbQuarter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbQuarter.CheckedChanged
        If rdbQuarter.Checked Then rptRbtnQuarterClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                       rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "EPSReport")
    End Sub

    Private Sub rdbMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMonth.CheckedChanged
        If rdbMonth.Checked Then rptRbtnMonthClick(cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                                   rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, btnDisplayReport, lblQuarter, lblMonth, arSelectedYrID, "EPSReport")
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, not when the helpers set the combo in
    ''' code, so refilling the combos does not trigger these handlers again.
    ''' </summary>
    Private Sub CbYear_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbYear.SelectionChangeCommitted
        cboYearSelectionCommitedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, cbQuarter, _
                                       rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth)
    End Sub

    Private Sub cbQuarter_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbQuarter.SelectionChangeCommitted
        ' The quarter and month handlers pass rdbYearToDate as well, so a change is applied in
        ' year-to-date mode too.
        cboQuarterSelectionCommittedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbQuarter, rdbYearToDate, rdbQuarter)
    End Sub

    Private Sub cbMonth_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMonth.SelectionChangeCommitted
        cboMonthlySelectionCommittedChange(arSelectedYrID, cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, dtYear, CbYear, cbMonth, rdbYearToDate, rdbMonth)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        closeForm(Me)
    End Sub

    ''' <summary>
    ''' sender is typed Object, so selectedNode is resolved late-bound at run time;
    ''' TreeNode.ToString returns "TreeNode: " followed by the node text, which is why each Case
    ''' carries that prefix.
    ''' </summary>
    Private Sub TVRpt_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVRpt.AfterSelect
        If sender.selectedNode.ToString <> "" Then

            ' A node whose text matches no Case leaves the current report on screen; node texts
            ' must match these strings exactly, including spelling and case.
            Select Case sender.selectedNode.ToString
                Case "TreeNode: EPS"
                    ' Shows the same EPS table as prepareReport, but under the title "FinEPS
                    ' Report".
                    reportViewer("\rdlc\EPS Report\rptEPS.rdlc", _
                                 "ds_dtEPS", _
                                 objPreReport.dtEPS, _
                                 "FinEPS Report")

                Case "TreeNode: Profit"
                    reportViewer("\rdlc\EPS Report\rptProfit.rdlc", _
                                 "ds_dtProfit", _
                                 objPreReport.dtProfit, _
                                 "FinEPS Profit & Loss Report")

                Case "TreeNode: Number Of Shares"
                    reportViewer("\rdlc\EPS Report\rptShares.rdlc", _
                                 "ds_dtShares", _
                                 objPreReport.dtShares, _
                                 "FinEPS Number of Shares Report")

                Case "TreeNode: Full Market Price"
                    reportViewer("\rdlc\EPS Report\rptFMP.rdlc", _
                                 "ds_dtFMP", _
                                 objPreReport.dtFMP, _
                                "FinEPS Full Market Price Report")


                ' The data source name and table here carry a "Result" suffix, as do the other
                ' share-event reports; the name must still match the dataset inside rptSBB.rdlc.
                Case "TreeNode: Share Buy Back"
                    reportViewer("\rdlc\EPS Report\rptSBB.rdlc", _
                                 "ds_dtShareBuyBackResult", _
                                 objPreReport.dtShareBuyBackResult, _
                                 "EPS Shares Buy Back & Resale of Treasury Shares Report")

                Case "TreeNode: Bonus"
                    reportViewer("\rdlc\EPS Report\rptBNS.rdlc", _
                                 "ds_dtBonusResult", _
                                 objPreReport.dtBonusResult, _
                                 "FinEPS Bonus Issue Report")

                Case "TreeNode: Right Issue"
                    reportViewer("\rdlc\EPS Report\rptRIS.rdlc", _
                                 "ds_dtRightsResult", _
                                 objPreReport.dtRightsResult, _
                                 "FinEPS Right Issue Report")

                Case "TreeNode: Share Split"
                    reportViewer("\rdlc\EPS Report\rptSPL.rdlc", _
                                 "ds_dtShareSplitResult", _
                                 objPreReport.dtShareSplitResult, _
                                 "FinEPS Share Split Report")

                Case "TreeNode: Reverse Share Split"
                    reportViewer("\rdlc\EPS Report\rptRSS.rdlc", _
                                 "ds_dtRShareSplitResult", _
                                 objPreReport.dtRShareSplitResult, _
                                 "FinEPS Reverse Share Split Report")

                Case "TreeNode: Biz Combination"
                    reportViewer("\rdlc\EPS Report\rptBCB.rdlc", _
                                 "ds_dtBizAcq", _
                                 objPreReport.dtBizAcq, _
                                 "FinEPS Biz Combination Acquisition Report")


                Case "TreeNode: Contigently Issuable"
                    reportViewer("\rdlc\EPS Report\rptCIS.rdlc", _
                                 "ds_dtContIsu", _
                                 objPreReport.dtContIsu, _
                                 "FinEPS Contigently Issuable Report")

                Case "TreeNode: Conversion of Preference Share to Ordinary Share"
                    reportViewer("\rdlc\EPS Report\rptPrefCvOrd.rdlc", _
                                 "ds_dtP2OrdResult", _
                                 objPreReport.dtP2OrdResult, _
                                 "FinEPS Preference Share to Ordinary Share Conversion Report")


                Case "TreeNode: Preference Share pass in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptPrefPSAd.rdlc", _
                                 "ds_dtPFPSAd", _
                                 objPreReport.dtPFPSAd, _
                                 "FinEPS Preference Shares Pass AntiDilution Report")

                Case "TreeNode: Preference Share fail in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptPrefFLAd.rdlc", _
                                 "ds_dtPFFLAd", _
                                 objPreReport.dtPFFLAd, _
                                 "FinEPS Preference Shares Fail AntiDilution Report")

                Case "TreeNode: Conversion of Loan Stock to Ordinary Share"
                    reportViewer("\rdlc\EPS Report\rptLSCvOrd.rdlc", _
                                 "ds_dtLS2OrdResult", _
                                 objPreReport.dtLS2OrdResult, _
                                 "FinEPS Loan Stock to Ordinary Share Conversion Report")


                Case "TreeNode: Loan stock pass in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptLSPSAd.rdlc", _
                                 "ds_dtLSPSAd", _
                                 objPreReport.dtLSPSAd, _
                                 "FinEPS Loan Stock Pass AntiDilution Report")

                Case "TreeNode: Loan stock fail in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptLSFLAd.rdlc", _
                                 "ds_dtLSFLAd", _
                                 objPreReport.dtLSFLAd, _
                                 "FinEPS Loan Stock Fail AntiDilution Report")

                Case "TreeNode: Conversion of Options to Ordinary Share"
                    reportViewer("\rdlc\EPS Report\rptOPCvOrd.rdlc", _
                                 "ds_dtOP2OrdResult", _
                                 objPreReport.dtOP2OrdResult, _
                                 "FinEPS Option to Ordinary Share Conversion Report")


                Case "TreeNode: Options pass in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptOPPSAd.rdlc", _
                                 "ds_dtOPPSAd", _
                                 objPreReport.dtOPPSAd, _
                                 "FinEPS Options Pass AntiDilution Report")

                Case "TreeNode: Options fail in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptOPFLAd.rdlc", _
                                 "ds_dtOPFLAd", _
                                 objPreReport.dtOPFLAd, _
                                 "FinEPS Options Fail AntiDilution Report")


                Case "TreeNode: Conversion of Warrant to Ordinary Share"
                    reportViewer("\rdlc\EPS Report\rptWRCvOrd.rdlc", _
                                 "ds_dtWR2OrdResult", _
                                 objPreReport.dtWR2OrdResult, _
                                 "FinEPS Conversion of Warrant to Ordinary Share Report")


                Case "TreeNode: Warrant pass in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptWRPSAd.rdlc", _
                                 "ds_dtWRPSAd", _
                                 objPreReport.dtWRPSAd, _
                                 "FinEPS Warrants Pass AntiDilution Report")

                Case "TreeNode: Warrant fail in anti-dilution test"
                    reportViewer("\rdlc\EPS Report\rptWRFLAd.rdlc", _
                                 "ds_dtWRFLAd", _
                                 objPreReport.dtWRFLAd, _
                                 "FinEPS Warrants Fail AntiDilution Report")

                ' The ranking table is bound like the rest; only the rdlc file and title differ.
                Case "TreeNode: Ranking for Antidilution"
                    reportViewer("\rdlc\EPS Report\rptRank.rdlc", _
                                 "ds_dtRank", _
                                 objPreReport.dtRank, _
                                 "FinEPS Ranking for AntiDilution Report")

                Case "TreeNode: Average market price"
                    reportViewer("\rdlc\EPS Report\rptAvrMrkPrice.rdlc", _
                                 "ds_dtAvrMrkPrice", _
                                 objPreReport.dtAvrMrkPrice, _
                                 "FinEPS Average Market Price Report")

            End Select
        End If


    End Sub

    ''' <summary>
    ''' Swaps the viewer to another rdlc and table from the current run, with the same two
    ''' parameters as the main report; unlike prepareReport, it leaves the print and export buttons
    ''' and the enabled state as they are.
    ''' </summary>
    Private Sub reportViewer(ByVal strRdlc As String, ByVal strDataSetTableName As String, ByVal objDataTable As DataTable, ByVal strName As String)
        ' Two slots, indexes 0 and 1, for ReportName and CompanyName.
        Dim rpvParam(1) As ReportParameter
        Dim rdsDt As ReportDataSource
        With rptVwMain
            ' Reset drops the previous report's data source, so after DataSources.Add only the
            ' table given here is bound.
            .Reset()
            .ProcessingMode = ProcessingMode.Local
            ' strRdlc starts with a backslash, so it is appended directly to the startup folder
            ' path.
            .LocalReport.ReportPath = Application.StartupPath & strRdlc

            ' strDataSetTableName has to equal the dataset name inside the rdlc given by strRdlc;
            ' objDataTable comes from objPreReport.
            rdsDt = New ReportDataSource(strDataSetTableName, objDataTable)

            rpvParam(0) = New Microsoft.Reporting.WinForms.ReportParameter("ReportName", strName)
            rpvParam(1) = New Microsoft.Reporting.WinForms.ReportParameter("CompanyName", strCompanyName)
            ' Set before RefreshReport so the title and company name appear in the first
            ' rendering.
            .LocalReport.SetParameters(New ReportParameter() {rpvParam(0), rpvParam(1)})
            .LocalReport.DataSources.Add(rdsDt)


            ' Renders the newly bound report in place of the one shown before.
            .RefreshReport()

        End With


    End Sub

End Class
