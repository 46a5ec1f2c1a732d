Imports FinEPS
Imports SolleZo
Imports System.Data.OleDb

''' <summary>
''' The share-issue screens and the EPS report: each event saved through its screen, then
''' the report run from RptParam as a user runs it, on the company of Company with 1,000,000 ordinary
''' shares issued at full market price on its first day and a profit of 12,000 for the year.
''' </summary>
<Collection("FinEPS company")>
Public Class ShareIssueReportTests
    Inherits Company

    ''' <summary>
    ''' Posts the company's only share issue on its first day, then a profit of 1,000 for each of
    ''' the twelve months, so every test starts from 1,000,000 shares and 12,000 of earnings. The
    ''' confirmation boxes from Save are answered through Messages and their texts are discarded.
    ''' </summary>
    Public Sub New()
        Dim frm As FullMrkPrice = Opened(Of FullMrkPrice)()
        frm.btnNew.PerformClick()
        frm.dtpDate.Text = "01 Jan 2024"
        frm.txtNoIssue.Text = "1000000"
        frm.txtIssuePrice.Text = "1.00"
        Messages(Sub() frm.btn_save.PerformClick())
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            For intMonth As Integer = 1 To 12
                ' QuarterId 0 marks these as monthly rows, and Total repeats ProfitCon plus
                ' ProfitDcon. The twelve rows sum to the year's 12,000.
                Dim cmd As New OleDbCommand("INSERT INTO OperationProfitOrLoss(YearId, QuarterId, MonthId, ProfitCon, ProfitDcon, Total) VALUES(?, 0, ?, 1000, 0, 1000)", conn)
                ' OleDb binds "?" placeholders by position, not by name, so YearID must be added
                ' before the month.
                cmd.Parameters.AddWithValue("?", YearID)
                cmd.Parameters.AddWithValue("?", intMonth)
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>Display on RptParam for the financial year; the EPS report's rows by their description, the year's figure of each.</summary>
    Private Function Report() As Dictionary(Of String, String)
        Dim frm As RptParam = Opened(Of RptParam)()
        ' Any message box during Display means the report refused to run, so its rows would not
        ' reflect the shares under test.
        Assert.Empty(Messages(Sub() frm.btnDisplayReport.PerformClick()))
        Dim dicEPS As New Dictionary(Of String, String)
        ' The report's first data source carries the figures. Keying by description lets a later
        ' row with the same description overwrite an earlier one.
        For Each drow As DataRow In CType(frm.rptVwMain.LocalReport.DataSources(0).Value, DataTable).Rows
            dicEPS(drow("colReportDesc").ToString()) = drow("colCYrDil").ToString()
        Next
        Return dicEPS
    End Function

    <Fact>
    Public Sub FullMarketPriceIssueGivesTheBasicEps()
        Dim dicEPS As Dictionary(Of String, String) = Report()
        Assert.Equal("1,000,000", dicEPS("Weighted average number of ordinary shares outstanding"))
        ' 12,000 of profit over 1,000,000 shares gives 0.0120.
        Assert.Equal("0.0120", dicEPS("Basic earning per share (Total)"))
    End Sub

    <Fact>
    Public Sub BonusIssueDoublesTheSharesBeforeIt()
        Dim frm As frmBonusIssue = Opened(Of frmBonusIssue)()
        frm.cmdNew.PerformClick()
        frm.dpIssueDate.Text = "01 Jul 2024"
        frm.btnNext.PerformClick()
        frm.txtRatioFrom.Text = "1"
        frm.txtRatioTo.Text = "1"
        frm.btnLoad.PerformClick()
        ' Save asks the share-issue question, which Messages answers Yes, and then confirms. Any
        ' other text, such as an error, fails here.
        Assert.Equal({clsYesNo.strClsYesNoShareIssue, "Records save successfully."}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgBonus.Rows.Count)
        Assert.Equal("1:1", CStr(frm.dgBonus.Rows(0).Cells("Conversion").Value))
        Dim dicEPS As Dictionary(Of String, String) = Report()
        ' The 1:1 bonus is applied to the shares in issue before it for the whole year, not only
        ' from July. 1,000,000 becomes 2,000,000, and 12,000 / 2,000,000 gives 0.0060.
        Assert.Equal("2,000,000", dicEPS("Weighted average number of ordinary shares outstanding"))
        Assert.Equal("0.0060", dicEPS("Basic earning per share (Total)"))
    End Sub

    <Fact>
    Public Sub TwoForOneSplitDoublesTheSharesBeforeIt()
        Dim frm As frmShareSplit = Opened(Of frmShareSplit)()
        frm.btnNew.PerformClick()
        frm.dpIssueDate.Text = "01 Jul 2024"
        frm.btnNext.PerformClick()
        frm.txtRatioFrom.Text = "1"
        frm.txtRatioTo.Text = "2"
        frm.btnLoad.PerformClick()
        Assert.Equal({clsYesNo.strClsYesNoShareIssue, "Records save successfully."}, Messages(Sub() frm.btnSave.PerformClick()))
        ' The 1:2 split counts like the bonus: each of the 1,000,000 shares becomes two for the
        ' whole year.
        Assert.Equal("2,000,000", Report()("Weighted average number of ordinary shares outstanding"))
    End Sub

    <Theory>
    <InlineData("frmBonusIssue", "cmdNew")>
    <InlineData("frmReverse", "btnNew")>
    Public Sub RatioOfNoExistingSharesIsRefused(ByVal strScreen As String, ByVal strNew As String)
        ' The screen is opened by name, so controls are found by name rather than through typed
        ' fields. The two screens share every control name except their New button.
        Dim frm As Form = Opened(strScreen)
        ' Find searches nested containers. Indexing (0) throws if no control has that name.
        Dim ctl As Func(Of String, Control) = Function(strName) frm.Controls.Find(strName, True)(0)
        CType(ctl(strNew), Button).PerformClick()
        ctl("dpIssueDate").Text = "01 Jul 2024"
        CType(ctl("btnNext"), Button).PerformClick()
        ctl("txtRatioFrom").Text = "0"
        ctl("txtRatioTo").Text = "0"
        ' A ratio of 0 to 0 is refused at Load, before any row exists to save.
        Assert.Equal({clsErrorMsg.strClsErrorMsgOrdExistOrd}, Messages(Sub() CType(ctl("btnLoad"), Button).PerformClick()))
    End Sub

    <Fact>
    Public Sub SplitOfNoExistingShareAndRightsAtNoPriceAreRefused()
        Dim frm As frmShareSplit = Opened(Of frmShareSplit)()
        frm.btnNew.PerformClick()
        frm.dpIssueDate.Text = "01 Jul 2024"
        frm.btnNext.PerformClick()
        frm.txtRatioFrom.Text = "0"
        frm.txtRatioTo.Text = "2"
        Assert.Equal({clsErrorMsg.strClsErrorMsgOrdExistOrd}, Messages(Sub() frm.btnLoad.PerformClick()))
        ' The refusal at Load leaves the split grid empty.
        Assert.Equal(0, frm.dgvShareSplit.Rows.Count)

        Dim frmRight As frmRightIssue = Opened(Of frmRightIssue)()
        frmRight.btnNew.PerformClick()
        frmRight.dpIssueDate.Text = "01 Jul 2024"
        frmRight.btnNext.PerformClick()
        frmRight.txtRatioFrom.Text = "1"
        frmRight.txtRatioTo.Text = "4"
        frmRight.btnLoad.PerformClick()
        frmRight.txtCumRight.Text = "1.00"
        frmRight.txtIssuePrice.Text = "0"
        ' The save question is asked and answered Yes before the zero issue price is checked,
        ' which is why both texts appear in this order.
        Assert.Equal({clsYesNo.strClsYesNoShareIssue, clsErrorMsg.strClsErrorMsgOrdSPriceZero}, Messages(Sub() frmRight.btnSave.PerformClick()))
        ' The empty grid shows the refused rights issue left no record.
        Assert.Equal(0, frmRight.dgvRight.Rows.Count)
    End Sub

    <Fact>
    Public Sub BonusIssueRefusesALoanStockEntitlementOfNone()
        ' This gives the company a loan stock on a new sub-category CLS A, so the bonus screen's
        ' loan-stock tab has an entitlement to load.
        Execute("INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(5, 'CLS A', 'CLS A', 3, 0)",
                "INSERT INTO LoanStock(SubCategoryID, IssueDate, ExpiryDate, FaceValue, LoanStockBalance, Redeemable, Remarks, Interest, TypeOfShareID) VALUES(5, #01 Jan 2024#, #31 Dec 2026#, 100000, 100000, True, '', 5, 11)",
                "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo) VALUES(1, #01 Jan 2024#, #31 Dec 2026#, 100, 1)")
        Dim frm As frmBonusIssue = Opened(Of frmBonusIssue)()
        frm.cmdNew.PerformClick()
        frm.dpIssueDate.Text = "01 Jul 2024"
        frm.btnNext.PerformClick()
        frm.txtRatioFrom.Text = "1"
        frm.txtRatioTo.Text = "1"
        frm.btnLoad.PerformClick()
        frm.tbcDetail.SelectedTab = frm.LoanStock
        ' The loan-stock tab offers the sub-category inserted above.
        Assert.Equal("CLS A", frm.cboLSSub.Text)
        frm.txtLSFrom.Text = "0"
        frm.txtLSTo.Text = "1"
        ' An entitlement of 0 to 1 is refused with the entitlement error.
        Assert.Equal({clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement}, Messages(Sub() frm.btnLSLoad.PerformClick()))
    End Sub

    <Fact>
    Public Sub BuyBackLowersTheSharesFromItsDate()
        Dim frm As shareBuyBackFrm = Opened(Of shareBuyBackFrm)()
        frm.btnNew.PerformClick()
        frm.rdoBuyBack.Checked = True
        frm.dtpPurchase.Text = "01 Jul 2024"
        frm.txtNoIssue.Text = "366000"
        ' Only the buy-back question is raised, with no confirmation box after it.
        Assert.Equal({clsYesNo.strClsYesNoShareBuyBack}, Messages(Sub() frm.btnSave.PerformClick()))
        ' 366,000 shares bought back on 1 July weigh 184 of the year's 366 days.
        Assert.Equal("816,000", Report()("Weighted average number of ordinary shares outstanding"))
    End Sub

    <Fact>
    Public Sub OptionsNeedMarketPricesAndDiluteTheEpsAsTheAntiDilutionTestDecides()
        ' Two issues of 100,000 options for one share each, at 0.50 and at 1.50, on the first day, as the Issue of Option screen saves them.
        For Each strPrice As String In {"0.50", "1.50"}
            Dim htbl As New Hashtable
            For Each strPair As String In {"dtpFrom1=01 Jan 2024", "dtpTo1=31 Dec 2026", "txtPrice1=" & strPrice, "txtNoPS1=1", "txtNoOS1=1"}
                ' Each key names a control of the option row and maps to a TextBox holding the
                ' value after the "=". None of the values contains "=".
                htbl(strPair.Split("="c)(0)) = New TextBox With {.Text = strPair.Split("="c)(1)}
            Next
            ' The save runs once for each price, so two option issues of 100,000 exist before the
            ' report runs.
            Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Jan 2024", OptionSubID, 15, "100000", "31 Dec 2026", 1, htbl, 4))
        Next
        ' With options outstanding and no daily market prices, the report refuses for FY2024 and
        ' raises only this message.
        Assert.Equal({clsErrorMsg.strClsErrorMsgRNoDaily("FY2024")}, ReportMessages())

        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            ' Days 0 to 365 are the 366 days of 2024, 1 January to 31 December. At a price of 1 on
            ' each day, the average for the year is 1.00.
            For intDay As Integer = 0 To 365
                Dim cmd As New OleDbCommand("INSERT INTO MarketPriceDaily(MarketPrice, PriceDate, TradingDay) VALUES(1, ?, True)", conn)
                cmd.Parameters.AddWithValue("?", New Date(2024, 1, 1).AddDays(intDay))
                cmd.ExecuteNonQuery()
            Next
        End Using
        ' At an average price of 1.00 the options at 0.50 pass the anti-dilution test and add 100,000 * (1 - 0.50 / 1.00)
        ' shares; those at 1.50 fail it and add none.
        Dim dicEPS As Dictionary(Of String, String) = Report()
        Assert.Equal("1,000,000", dicEPS("Weighted average number of ordinary shares outstanding"))
        Assert.Equal("1,050,000", dicEPS("Weighted average number of ordinary shares for Diluted EPS"))
        ' 12,000 of profit over the 1,050,000 diluted shares is 0.011428, shown as 0.0114.
        Assert.Equal("0.0114", dicEPS("Diluted earnings per share (Total)"))
    End Sub

    <Fact>
    Public Sub RightsIssueSliceEarnsTheDaysItCoversOfEachMonth()
        ' Interest of 310 in January and 290 in February on loan stock 2, with no bond discount.
        Execute("INSERT INTO DivPaymentLSMonthly(LSId, DividentAmt, YearId, QuarterId, MonthId) VALUES(2, 310, 1, 1, 1)",
                "INSERT INTO DivPaymentLSMonthly(LSId, DividentAmt, YearId, QuarterId, MonthId) VALUES(2, 290, 1, 1, 2)")
        ' These are the parameters of a one-year yearly report for FY2024 on adjusted figures.
        Dim objParam As New clsPrepareReport With {.ReportMode = "Yearly", .CurrentYearId = YearID, .CurrentYearStartDate = "01 Jan 2024", .CurrentYearEndDate = "31 Dec 2024", .PnLRecordType = enuRecType.Adj}
        ' YrInRpt is private, so reflection sets it to 1, matching a report of one year.
        GetType(clsPrepareReport).GetField("YrInRpt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(objParam, 1)
        ' The loan stock's slice before a rights issue on 15 Feb 2024, as clsAntiDilutionRISub cuts it.
        Dim dtbl As New DataTable
        For Each strColumn As String In {"TransType", "TransId", "RowNo"}
            dtbl.Columns.Add(strColumn, GetType(Integer))
        Next
        dtbl.Columns.Add("PeriodStart", GetType(String))
        dtbl.Columns.Add("PeriodEnd", GetType(String))
        dtbl.Columns.Add("TransDate", GetType(Date))
        dtbl.Columns.Add("ShareIssueDate", GetType(Date))
        dtbl.Columns.Add("RISub", GetType(Boolean))
        dtbl.Columns.Add("EarningsAmount", GetType(Decimal))
        ' TransId 2 ties the row to loan stock 2, whose interest was inserted above. The period
        ' runs from 1 January to the day before the rights issue, and EarningsAmount starts at 0
        ' so the asserted value comes only from the method.
        dtbl.Rows.Add(11, 2, 1, "01 Jan 2024", "14 Feb 2024", #2/15/2024#, #1/1/2023#, True, 0)

        ' The private calculateEarningAmount writes EarningsAmount into the table it receives, so
        ' the row is read back afterwards.
        GetType(clsAntidilutionRI).GetMethod("calculateEarningAmount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New clsAntidilutionRI(objParam, 1), {dtbl})
        ' January whole, and February for 14 of its 29 days: 310 + 140.
        Assert.Equal(450D, Math.Round(CDec(dtbl.Rows(0)("EarningsAmount")), 2))
    End Sub
End Class
