Imports System.IO
Imports FinEPS
Imports SolleZo
Imports Microsoft.Reporting.WinForms

''' <summary>
''' The report screens: RptParam and frmOtherListingRpt opened from the menu, their Display
''' and what the viewer is given, on the company of Company with 1,000,000 ordinary shares at full
''' market price and a profit of 1,000 a month.
''' </summary>
<Collection("FinEPS company")>
Public Class ReportTests
    Inherits Company

    Public Sub New()
        Dim lstSQL As New List(Of String) From {
            "INSERT INTO OrdShare(IssueDate, NoOfShares, IssuePrice, SubCategoryID, TypeOfShareID, PaymentMethod) VALUES(#01 Jan 2024#, 1000000, 1, 1, 1, 1)",
            "INSERT INTO PaymentMethod(ShareID, PaymentDate, PaymentAmount) VALUES(1, #01 Jan 2024#, 1000000)"}
        For intMonth As Integer = 1 To 12
            lstSQL.Add("INSERT INTO OperationProfitOrLoss(YearId, QuarterId, MonthId, ProfitCon, ProfitDcon, Total) VALUES(1, 0, " & intMonth & ", 1000, 0, 1000)")
        Next
        Execute(lstSQL.ToArray())
    End Sub

    ''' <summary>The one data source the viewer shows, after checking that its report definition beside the program declares it.</summary>
    Private Shared Function Shown(ByVal rptVw As ReportViewer, ByVal strReportName As String) As ReportDataSource
        Assert.True(rptVw.Enabled)
        Assert.Equal(strReportName, rptVw.LocalReport.Parameters("ReportName"))
        Dim rds As ReportDataSource = rptVw.LocalReport.DataSources.Single()
        Assert.Contains("<DataSet Name=""" & rds.Name & """>", File.ReadAllText(ReportFile(rptVw)))
        Return rds
    End Function

    <Fact>
    Public Sub OtherListingReportOfEachModeReachesTheViewer()
        Execute("INSERT INTO Options(SubCategoryID, IssueDate, NoOfOption, ExpiryDate, TypeOfShareID) VALUES(1, #01 Mar 2024#, 5000, #31 Dec 2026#, 15)",
                "INSERT INTO OptionTrans(OptionID, TransDate, NoOfCovOption, NoOfOrdShares, MethodOfComputation, TypeOfShareID) VALUES(1, #15 May 2024#, 2000, 2000, 0, 13)")
        Dim frm As frmOtherListingRpt = Opened(Of frmOtherListingRpt)()
        ' Each mode, a report of it and a value its rows show.
        For Each objCase In {Tuple.Create(frm.rbtnSetup, "Subcategories Of Securities Setup", "Ordinary Share"),
                             Tuple.Create(frm.rbtnIssuance, "Full Market Price", "1,000,000"),
                             Tuple.Create(frm.rbtnConversion, "Option to Ordinary Share Conversion", "2,000"),
                             Tuple.Create(frm.rbtnTransaction, "Net Profit and Loss Data Entry", "1,000.00")}
            objCase.Item1.Checked = True
            frm.cboReport.SelectedIndex = frm.cboReport.FindStringExact(objCase.Item2)
            If frm.cboFiscalYear.Visible Then frm.cboFiscalYear.SelectedIndex = 1
            Assert.Empty(Messages(Sub() frm.btnDisplayReport.PerformClick()))
            Dim rds As ReportDataSource = Shown(frm.rptVw, "FinEPS " & objCase.Item2 & " Listing Report")
            Assert.Equal("ds_dtblOtherListingReport", rds.Name)
            Assert.Contains(CType(rds.Value, DataTable).Rows.Cast(Of DataRow), Function(dr) dr.ItemArray.Contains(objCase.Item3))
            ' A trial copy views the report but cannot print or export it.
            Assert.False(frm.rptVw.ShowPrintButton OrElse frm.rptVw.ShowExportButton)
        Next
    End Sub

    <Fact>
    Public Sub WarrantListingShowsTheRevisedRatioAndPriceOfEachPeriod()
        ' A bonus issue after the warrant's issue date, so saving the warrant stores a revision of each of its two periods.
        Execute("INSERT INTO OrdShare(IssueDate, NoOfShares, IssuePrice, SubCategoryID, TypeOfShareID, PaymentMethod) VALUES(#01 Jul 2024#, 100000, 0, 1, 2, 1)",
                "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(4, 'Warrant A', 'Warrant A', 5, 1)")
        Dim htbl As New Hashtable
        For Each kv In New Dictionary(Of String, String) From {{"dtpFrom1", "01 Jan 2024"}, {"dtpTo1", "31 Dec 2024"}, {"txtPrice1", "1.50"}, {"txtNoPS1", "1"}, {"txtNoOS1", "1"},
                                                               {"dtpFrom2", "01 Jan 2025"}, {"dtpTo2", "31 Dec 2026"}, {"txtPrice2", "2.00"}, {"txtNoPS2", "1"}, {"txtNoOS2", "2"}}
            htbl.Add(kv.Key, New TextBox With {.Text = kv.Value})
        Next
        Messages(Sub() Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Jan 2024", 4, 16, "1000", "31 Dec 2026", 2, htbl, 5)))
        ' Below the title row, each period shows its latest revised ratio and exercise price.
        Dim lstRevised = clsOtherLisRptIssuance.IssuanceReport(12).Rows.Cast(Of DataRow).Skip(1).Select(Function(dr) {CStr(dr("colExtra4")), CStr(dr("colExtra5"))}).ToList()
        Assert.Equal({"1 : 1.000000", "1.5000"}, lstRevised(0))
        Assert.Equal({"1 : 2.000000", "2.0000"}, lstRevised(1))
    End Sub

    <Fact>
    Public Sub ConversionListingPrintsEachTransactionOnce()
        ' Two conversions of one preference share, the payment rows of the first stored before and after the second's.
        Execute("INSERT INTO PrefShare(SubCategoryID, IssueDate, NoOfShares) VALUES(2, #01 Jan 2024#, 1000)",
                "INSERT INTO PrefTrans(PresShareID, PeriodYearId, TransDate, NoOfPrefShares, NoOfOrdShares, MethodOfComputation) VALUES(1, 1, #15 Mar 2024#, 100, 100, 0)",
                "INSERT INTO PrefTrans(PresShareID, PeriodYearId, TransDate, NoOfPrefShares, NoOfOrdShares, MethodOfComputation) VALUES(1, 1, #15 Apr 2024#, 200, 200, 0)",
                "INSERT INTO DivPaymentDetails(TransId, MonthId, PayamentAmt, ShareId, YearId) VALUES(1, 1, 10, 1, 1)",
                "INSERT INTO DivPaymentDetails(TransId, MonthId, PayamentAmt, ShareId, YearId) VALUES(2, 1, 20, 1, 1)",
                "INSERT INTO DivPaymentDetails(TransId, MonthId, PayamentAmt, ShareId, YearId) VALUES(1, 2, 30, 1, 1)")
        ' Below the two title rows: each conversion once, with one line per payment.
        Dim lstRows = clsOtherListingRptConversion.ConversionReport(1, YearID).Rows.Cast(Of DataRow).Skip(2).Select(Function(dr) CStr(dr("colReportDesc")) & "|" & CStr(dr("colExtra2"))).ToList()
        Assert.Equal({"Pref A|10", "|30", "Pref A|20"}, lstRows)
    End Sub

    <Fact>
    Public Sub OtherListingDefinitionsDeclareTheDataSourceTheScreenPasses()
        For Each strReport As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rdlc", "FinEPS Other Listing Report"))
            Assert.Contains("<DataSet Name=""ds_dtblOtherListingReport"">", File.ReadAllText(strReport))
        Next
    End Sub

    <Fact>
    Public Sub EpsReportAndEachOfItsTopicsReachTheViewer()
        Dim frm As RptParam = Opened(Of RptParam)()
        Assert.Empty(Messages(Sub() frm.btnDisplayReport.PerformClick()))
        Dim rds As ReportDataSource = Shown(frm.rptVwMain, "FinEPS EPS Report")
        Assert.Equal("ds_dtEPS", rds.Name)
        Assert.Contains(CType(rds.Value, DataTable).Rows.Cast(Of DataRow), Function(dr) CStr(dr("colReportDesc")).StartsWith("Basic earning per share"))
        Assert.False(frm.rptVwMain.ShowPrintButton OrElse frm.rptVwMain.ShowExportButton)
        ' Each topic of the tree shows its own table under its own definition.
        Dim lstPaths As New List(Of String)
        For Each tn As TreeNode In frm.TVRpt.Nodes
            frm.TVRpt.SelectedNode = tn
            Shown(frm.rptVwMain, CStr(frm.rptVwMain.LocalReport.Parameters("ReportName")))
            lstPaths.Add(frm.rptVwMain.LocalReport.ReportPath)
        Next
        Assert.Equal(frm.TVRpt.Nodes.Count, lstPaths.Distinct().Count())
    End Sub

End Class
