Imports FinEPS
Imports SolleZo

''' <summary>
''' The Conversion menu's preference share and loan stock screens: frmPrefShareConversion,
''' PrefShareRedemption, frmLoanStockConversion and LoanStockRedemption, opened as mdlMenu.ShowForm
''' opens them, on the company of Company with an ordinary share issue, a redeemable convertible
''' preference share (1,000 shares, 2 into 1) and a redeemable loan stock (100,000, 100 into 1), with a
''' dividend of 500 scheduled for March.
''' </summary>
<Collection("FinEPS company")>
Public Class ConversionScreensTests
    Inherits Company

    ''' <summary>
    ''' The ratio and dividend rows refer to PrefShareID and LoanStockID 1, so the tests rely on the
    ''' first PrefShare and LoanStock rows in the fresh copy getting ID 1. The dividend row puts 500
    ''' in year 1, quarter 1, month 3.
    ''' </summary>
    Public Sub New()
        Execute("INSERT INTO OrdShare(SubCategoryID, IssueDate, NoOfShares, IssuePrice, TypeOfShareID) VALUES(1, #01 Jan 2023#, 100000, 1, 1)",
                "INSERT INTO PrefShare(SubCategoryID, IssueDate, ExpiryDate, IssuePrice, NoOfShares, PrefShareBalance, AmtConverted, AmtRedemption, Redeemable, TypeOfShareID) VALUES(2, #01 Jan 2024#, #31 Dec 2030#, 1, 1000, 1000, 0, 0, True, 9)",
                "INSERT INTO PrefShareRatio(PrefShareID, ConvStartDate, ConvEndDate, ConvRateFrom, ConvRateTo) VALUES(1, #01 Jan 2024#, #31 Dec 2030#, 2, 1)",
                "INSERT INTO DivPaymentPSMonthly(PrefShareId, YearId, QuarterId, MonthId, DividentAmt) VALUES(1, 1, 1, 3, 500)",
                "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(4, 'LS A', 'LS A', 3, 0)",
                "INSERT INTO LoanStock(SubCategoryID, IssueDate, ExpiryDate, FaceValue, LoanStockBalance, AmtConverted, AmtRedemption, Redeemable, Interest, TypeOfShareID) VALUES(4, #01 Jan 2024#, #31 Dec 2030#, 100000, 100000, 0, 0, True, 5, 11)",
                "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo) VALUES(1, #01 Jan 2024#, #31 Dec 2030#, 100, 1)")
    End Sub

    ''' <summary>New on the screen's only security: the date, the number and March's payment.</summary>
    Private Shared Sub Enter(ByVal frm As frmPrefShareConversion, ByVal strNo As String)
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = New Date(2024, 3, 15)
        frm.txtNo.Text = strNo
        ' For a date in March the dividend grid has exactly three rows. Row index 2 is March's,
        ' and 200 of its scheduled 500 is paid there.
        Assert.Equal(3, frm.dgvExpense.Rows.Count)
        frm.dgvExpense.Rows(2).Cells("PayDiv").Value = 200
    End Sub

    <Theory>
    <InlineData("frmPrefShareConversion", 1, "PrefShare", "PrefShareBalance", "AmtConverted", "400", 600, "200")>
    <InlineData("frmLoanStockConversion", 3, "LoanStock", "LoanStockBalance", "AmtConverted", "40000", 60000, "400")>
    <InlineData("PrefShareRedemption", 2, "PrefShare", "PrefShareBalance", "AmtRedemption", "400", 600, "")>
    <InlineData("LoanStockRedemption", 4, "LoanStock", "LoanStockBalance", "AmtRedemption", "40000", 60000, "")>
    Public Sub TransactionLowersTheBalanceAndShowsInTheListing(ByVal strScreen As String, ByVal intReport As Integer, ByVal strShareTable As String, ByVal strBalanceCol As String,
                                                             ByVal strAmtCol As String, ByVal strNo As String, ByVal dblBalance As Double, ByVal strOrd As String)
        ' Opened returns a Form. Assigning it to a frmPrefShareConversion works for all four
        ' screen names only because each of those screens is that class or derives from it, so one
        ' set of control names drives them all.
        Dim frm As frmPrefShareConversion = Opened(strScreen)
        Assert.Equal(strScreen, frm.Name)
        Enter(frm, strNo)
        ' Only the conversion screens show the ordinary shares to be issued. Preference shares
        ' convert 400 at 2 into 1, giving 200, and loan stock converts 40,000 at 100 into 1,
        ' giving 400. The redemption rows expect "" because the box is hidden.
        Assert.Equal(strOrd, If(frm.txtNoOS.Visible, frm.txtNoOS.Text, ""))
        ' The odd report numbers (1, 3) are the conversion screens and the even ones are
        ' redemptions, and this parity picks the confirmation text that Save must raise.
        Assert.Equal({If(intReport Mod 2 = 1, clsYesNo.strClsYesNoConversion, clsYesNo.strClsYesNoRedemp)}, Messages(Sub() frm.btnSave.PerformClick()))

        Dim drowShare As DataRow = dtblMain("SELECT * FROM " & strShareTable).Rows(0)
        ' The balance falls by the amount entered: 1,000 − 400 = 600 and 100,000 − 40,000 =
        ' 60,000. The converted or redeemed column holds that same amount.
        Assert.Equal({dblBalance, CDbl(strNo)}, {CDbl(drowShare(strBalanceCol)), CDbl(drowShare(strAmtCol))})
        Assert.Equal(1, frm.dgvTrans.Rows.Count)

        Dim dtblReport As DataTable = clsOtherListingRptConversion.ConversionReport(intReport, YearID)
        ' Single fails unless exactly one listing row mentions March 2024, and that row must carry
        ' the 200 paid on the grid.
        Dim drowMarch As DataRow = dtblReport.Rows.Cast(Of DataRow).Single(Function(drow) drow.ItemArray.Contains("March 2024"))
        Assert.Contains("200", drowMarch.ItemArray)
        If strOrd <> "" Then Assert.Contains(dtblReport.Rows.Cast(Of DataRow), Function(drow) drow.ItemArray.Contains(strOrd))

        ' Deleting it puts it back on the balance and takes its payments with it.
        Assert.Equal({If(intReport Mod 2 = 1, clsYesNo.strClsYesNoConvDelete, clsYesNo.strClsYesNoDeleteRedempt)}, Messages(Sub() frm.btnDelete.PerformClick()))
        drowShare = dtblMain("SELECT * FROM " & strShareTable).Rows(0)
        ' After the delete the balance is whole again, 600 + 400 = 1,000 (or 60,000 + 40,000 =
        ' 100,000), and the amount column is back to 0.
        Assert.Equal({dblBalance + CDbl(strNo), 0}, {CDbl(drowShare(strBalanceCol)), CDbl(drowShare(strAmtCol))})
        Assert.Equal(0, dtblMain("SELECT ID FROM DivPaymentDetails").Rows.Count)
    End Sub

    <Fact>
    Public Sub ConvertingMoreThanTheBalanceIsRefused()
        Dim frm As frmPrefShareConversion = Opened("frmPrefShareConversion")
        Enter(frm, "1001")
        ' 1,001 is one more than the 1,000 balance. After the confirmation, Save must refuse with
        ' the transaction date and the balance, formatted as shown.
        Assert.Equal({clsYesNo.strClsYesNoConversion, clsErrorMsg.strClsErrorMsgInssuficient("15 Mar 2024", "1,000.00")}, Messages(Sub() frm.btnSave.PerformClick()))
        ' A refused conversion writes no PrefTrans row and leaves the balance untouched.
        Assert.Equal(0, dtblMain("SELECT ID FROM PrefTrans").Rows.Count)
        Assert.Equal(1000.0, CDbl(dtblMain("SELECT PrefShareBalance FROM PrefShare").Rows(0)(0)))
    End Sub

End Class
