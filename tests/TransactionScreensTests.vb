Imports FinEPS
Imports SolleZo

''' <summary>
''' The Transaction menu's entry screens: frmDividend, ProfitSetupFrm and AdjustmentsFrm,
''' opened as mdlMenu.ShowForm opens them, on the company of Company with one preference share.
''' </summary>
<Collection("FinEPS company")>
Public Class TransactionScreensTests
    Inherits Company

    Private Const PrefShareID As Integer = 1

    Public Sub New()
        Execute("INSERT INTO PrefShare(SubCategoryID, IssueDate, ExpiryDate, NoOfShares, PrefShareBalance, TypeOfShareID) VALUES(2, #01 Jan 2024#, #31 Dec 2030#, 1000, 1000, 9)")
    End Sub

    <Fact>
    Public Sub ProfitOfEveryMonthLetsTheReportPastItsProfitCheck()
        Dim strMissing As String = clsErrorMsg.strClsErrorMsgRProfit("months", "FY2024")
        ' Before any profit is entered, the report lists this months message for FY2024.
        Assert.Contains(strMissing, ReportMessages())

        Dim frm As ProfitSetupFrm = Opened(Of ProfitSetupFrm)()
        frm.btnAdd.PerformClick()
        ' Add builds one period row for each of the year's twelve months.
        Assert.Equal(12, frm.dgvPeriod.Rows.Count)
        For Each dgvRow As DataGridViewRow In frm.dgvPeriod.Rows
            dgvRow.Cells("colProfitCon").Value = "1000"
            ' Each month nets 1,000 - 250.5 = 749.5, so the year totals 8,994.
            dgvRow.Cells("colProfitDcon").Value = "-250.5"
        Next
        Assert.Equal({clsYesNo.strClsYesNoProNLoss}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgvProfit.Rows.Count)
        ' QuarterId 0 restricts the sum to the monthly rows the screen saved.
        Assert.Equal(12 * 749.5, CDbl(dtblMain("SELECT Sum(Total) FROM OperationProfitOrLoss WHERE YearId = ? AND QuarterId = 0", YearID).Rows(0)(0)))

        Assert.DoesNotContain(strMissing, ReportMessages())
    End Sub

    <Fact>
    Public Sub DividendScheduleIsReadBackBySumDivPaymentMonthlyAndTheListing()
        Dim frm As frmDividend = Opened(Of frmDividend)()
        frm.btnAdd.PerformClick()
        frm.cboSub.SelectedIndex = 1
        Assert.Equal(12, frm.dgvSchedule.Rows.Count)
        Assert.Equal(1000L, CLng(frm.dgvSchedule.Rows(0).Cells("colBalance").Value))
        ' Row index 2 is the third month, March, which sumDivPaymentMonthly reads back as month 3.
        frm.dgvSchedule.Rows(2).Cells("colAmount").Value = "5000"
        Assert.Equal({clsYesNo.strClsYesNoDivPayment}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal(5000L, sumDivPaymentMonthly("Div", 3, PrefShareID))
        ' The amount is stored only in the month it was typed in. April stays 0.
        Assert.Equal(0L, sumDivPaymentMonthly("Div", 4, PrefShareID))
        Assert.Equal(1, frm.dgvDiv.Rows.Count)

        Dim dtblReport As DataTable = clsOtherListingRptTransaction.TransactionReport(1, YearID, "pref|" & PrefSubID, 0)
        Dim drowMarch As DataRow = dtblReport.Rows.Cast(Of DataRow).Single(Function(drow) drow(1).ToString() = "March 2024")
        Assert.Equal({"Dividend payment(Net of tax)", "5,000"}, {drowMarch(2).ToString(), drowMarch(3).ToString()})
        ' The listing has twelve monthly rows plus two others.
        Assert.Equal(2 + 12, dtblReport.Rows.Count)
    End Sub

    <Fact>
    Public Sub AdjustmentIsReadByTheProfitAndLossOfTheEpsReport()
        Dim frm As AdjustmentsFrm = Opened(Of AdjustmentsFrm)()
        frm.btnAdd.PerformClick()
        ' Index 5 is the sixth period, June, which reappears as MonthId 6 and as the text June
        ' 2024 below.
        frm.cboPeriod.SelectedIndex = 5
        frm.txtJournal.Text = "JV-7"
        frm.txtDesc.Text = "Write-back of provision"
        frm.txtAmount.Text = "-1200"
        Assert.Equal({clsYesNo.strClsYesNoSaveAdjust}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgvAdjust.Rows.Count)

        ' clsPnL's own read for a one-year yearly report on monthly figures.
        Dim objParam As New clsPrepareReport With {.ReportMode = "Yearly", .CurrentYearId = YearID, .PnLRecordType = enuRecType.Adj}
        GetType(clsPrepareReport).GetField("YrInRpt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(objParam, 1)
        ' loadAdjustment is private, so it is invoked by reflection on a clsPnL built from the
        ' same report parameters.
        Dim dtblAdjust As DataTable = CType(GetType(clsPnL).GetMethod("loadAdjustment", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New clsPnL(objParam), Nothing), DataTable)
        Dim drowAdjust As DataRow = Assert.Single(dtblAdjust.Rows.Cast(Of DataRow))
        Assert.Equal({"Write-back of provision", "-1200", "6"}, {drowAdjust("ShortDesc").ToString(), drowAdjust("AdjustmentAmt").ToString(), drowAdjust("MonthId").ToString()})
        Assert.Equal("June 2024", dtblMain("SELECT Period FROM AdjOnEarning").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NonNumericAmountIsRefused()
        Dim frm As AdjustmentsFrm = Opened(Of AdjustmentsFrm)()
        frm.btnAdd.PerformClick()
        ' "12O0" holds a letter O, so it is not a number.
        frm.txtAmount.Text = "12O0"
        ' The save question is answered Yes before the amount is checked. The error that follows
        ' stops the save.
        Assert.Equal({clsYesNo.strClsYesNoSaveAdjust, clsErrorMsg.strClsErrorMsgDataGrid("")}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(0, dtblMain("SELECT ID FROM AdjOnEarning").Rows.Count)
        ' The form stays on the detail tab, index 1, so the entry can be corrected.
        Assert.Equal(1, frm.tbcAdjust.SelectedIndex)
    End Sub

End Class
