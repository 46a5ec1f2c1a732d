Imports System.IO
Imports FinEPS
Imports SolleZo

''' <summary>
''' The market price screens: frmDaily, frmDailyRange and frmListingDaily, opened by
''' mdlMenu.ShowForm on the company of Company.
''' </summary>
<Collection("FinEPS company")>
Public Class MarketPriceTests
    Inherits Company

    ''' <summary>frmDailyRange: the days from dteStart to dteEnd listed, each trading day priced dblPrice, then Save.</summary>
    Private Function SaveRange(ByVal dteStart As Date, ByVal dteEnd As Date, ByVal dblPrice As Double, Optional ByVal strNo As String = Nothing) As List(Of String)
        Dim frm As frmDailyRange = Opened(Of frmDailyRange)()
        frm.dtpStart.Value = dteStart
        frm.dtpEnd.Value = dteEnd
        frm.btnFill.PerformClick()
        For Each dgvRow As DataGridViewRow In frm.dgvDaily.Rows
            ' Only rows flagged TradingDay get the price, and the other rows stay as Fill left
            ' them.
            If dgvRow.Cells("TradingDay").Value = True Then dgvRow.Cells("MarketPrice").Value = dblPrice
        Next
        ' strNo is passed on to Messages. The test that passes it expects a day already entered to
        ' be kept, while the one without it expects that day overwritten.
        Dim lstText As List(Of String) = Messages(Sub() frm.btnSave.PerformClick(), strNo)
        frm.btnClose.PerformClick()
        Return lstText
    End Function

    ''' <summary>
    ''' Ties the check's result to its messages: a pass must raise none and a failure at least one.
    ''' The returned list therefore carries the reason for a failure.
    ''' </summary>
    Private Shared Function DailyComplete(ByVal strStart As String, ByVal strEnd As String) As List(Of String)
        Dim lstText As List(Of String) = Nothing
        Dim blnPass As Boolean
        Using rbtn As New RadioButton With {.Text = "Year to Date Report"}
            lstText = Messages(Sub() blnPass = checkDailyMarketPrice(strStart, strEnd, rbtn))
        End Using
        If blnPass Then Assert.Empty(lstText) Else Assert.NotEmpty(lstText)
        Return lstText
    End Function

    <Fact>
    Public Sub RangeCompletesThePeriodAndTheListingShowsItsPrices()
        Assert.Equal({strClsErrorMsgRNoYearToDateDaily("01 Mar 2024", "31 Mar 2024")}, DailyComplete("01 Mar 2024", "31 Mar 2024"))

        Assert.Equal({clsYesNo.strClsYesNoDailyRange}, SaveRange(#3/1/2024#, #3/31/2024#, 2.5))
        Assert.Empty(DailyComplete("01 Mar 2024", "31 Mar 2024"))
        ' Saturdays and Sundays are kept as non-trading days without a price.
        Assert.Equal(21, CInt(dtblMain("SELECT Count(ID) FROM MarketPriceDaily WHERE TradingDay = Yes AND MarketPrice = 2.5").Rows(0)(0)))

        Dim frm As frmListingDaily = Opened(Of frmListingDaily)()
        frm.dtpStart.Value = #3/1/2024#
        frm.dtpEnd.Value = #3/7/2024#
        Assert.Empty(Messages(Sub() frm.btnDisplayReport.PerformClick()))
        Assert.True(frm.rptVw.Enabled)
        Assert.False(frm.rptVw.ShowPrintButton Or frm.rptVw.ShowExportButton)
        Dim strReport As String = ReportFile(frm.rptVw)
        Assert.True(File.Exists(strReport), strReport)
        Dim rds As Microsoft.Reporting.WinForms.ReportDataSource = frm.rptVw.LocalReport.DataSources.Single()
        Assert.Equal("ds_dtMarketPrice", rds.Name)
        Dim dtblListing As DataTable = rds.Value
        ' The listing has two rows before the days, then one for each of 1 to 7 March, so row 2 is
        ' Friday 1 March.
        Assert.Equal(2 + 7, dtblListing.Rows.Count)
        Assert.Equal({"01 Mar 2024", "Friday", "Yes", "2.5000"}, dtblListing.Rows(2).ItemArray.Take(4).Select(Function(o) o.ToString()).ToArray())
        Assert.Equal({"02 Mar 2024", "Saturday", "No", ""}, dtblListing.Rows(3).ItemArray.Take(4).Select(Function(o) o.ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub DayEnteredTwiceIsRefusedAndARangeOverItOverwritesOnlyAfterThePrompt()
        Dim frm As frmDaily = Opened(Of frmDaily)()
        ' The same day is saved twice. The second Save prompts and then refuses with the same-date
        ' error, leaving one row in the grid.
        For intTimes As Integer = 1 To 2
            frm.btnNew.PerformClick()
            frm.dtpDate.Value = #3/4/2024#
            frm.txtMarketPrice.Text = "1.2500"
            Dim lstText As List(Of String) = Messages(Sub() frm.btn_save.PerformClick())
            If intTimes = 1 Then
                Assert.Equal({clsYesNo.strClsYesNoDaily}, lstText)
            Else
                Assert.Equal({clsYesNo.strClsYesNoDaily, clsErrorMsg.strClsErrorMsgMPSameDate}, lstText)
            End If
        Next
        Assert.Equal(1, frm.dgvDaily.Rows.Count)

        ' The range holds the day entered: No keeps it, Yes overwrites it.
        Assert.Equal({clsYesNo.strClsYesNoDailyRange, clsYesNo.strClsYesNODailyRangeWithData},
                     SaveRange(#3/1/2024#, #3/10/2024#, 3, clsYesNo.strClsYesNODailyRangeWithData))
        ' After No the day keeps 1.25, and it is still the only row, so the range wrote nothing.
        Assert.Equal({"1.25"}, dtblMain("SELECT MarketPrice FROM MarketPriceDaily").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        ' Without strNo the range overwrites. All 10 days from 1 to 10 March now exist, and 4
        ' March holds 3.
        Assert.Equal({clsYesNo.strClsYesNoDailyRange, clsYesNo.strClsYesNODailyRangeWithData}, SaveRange(#3/1/2024#, #3/10/2024#, 3))
        Assert.Equal(10, CInt(dtblMain("SELECT Count(ID) FROM MarketPriceDaily").Rows(0)(0)))
        Assert.Equal(3.0, CDbl(dtblMain("SELECT MarketPrice FROM MarketPriceDaily WHERE PriceDate = ?", #3/4/2024#).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub DaysArePricedInTheSessionThatMadeTheCompany()
        ' frmNewCompany opens frmMDI without frmSplashLogin: no data lock, strDataLockYear never set.
        strDataLockYear = Nothing
        Dim frm As frmDaily = Opened(Of frmDaily)()
        Dim lstText As New List(Of String)
        ' 4 March is entered twice, so there are three prompts and the third is followed by the
        ' same-date error. The grid holds only 4 and 5 March.
        For Each dte As Date In {#3/4/2024#, #3/5/2024#, #3/4/2024#}
            frm.btnNew.PerformClick()
            frm.dtpDate.Value = dte
            frm.txtMarketPrice.Text = "1.25"
            lstText.AddRange(Messages(Sub() frm.btn_save.PerformClick()))
        Next
        Assert.Equal({clsYesNo.strClsYesNoDaily, clsYesNo.strClsYesNoDaily, clsYesNo.strClsYesNoDaily, clsErrorMsg.strClsErrorMsgMPSameDate}, lstText)
        Assert.Equal({#3/4/2024#, #3/5/2024#}, frm.dgvDaily.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells("PriceDate").Value)))
    End Sub

    <Fact>
    Public Sub DayIsEditedToANonTradingDayAndDeleted()
        Dim frm As frmDaily = Opened(Of frmDaily)()
        frm.btnNew.PerformClick()
        frm.dtpDate.Value = #3/9/2024#
        frm.txtMarketPrice.Text = "1.5"
        Messages(Sub() frm.btn_save.PerformClick())

        ' 9 March 2024 is a Saturday. When it is opened for editing the date is locked and the
        ' price shows four decimals. Unchecking the trading day saves the row with no price.
        DoubleClick(frm.dgvDaily.Rows(0).Cells("PriceDate"))
        Assert.False(frm.dtpDate.Enabled)
        Assert.Equal("1.5000", frm.txtMarketPrice.Text)
        frm.chkTradingDay.Checked = False
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btn_save.PerformClick()))
        Dim drow As DataRow = dtblMain("SELECT TradingDay, MarketPrice FROM MarketPriceDaily").Rows.Cast(Of DataRow).Single()
        Assert.False(drow("TradingDay"))
        Assert.True(IsDBNull(drow("MarketPrice")))

        ' Delete empties the grid and disables the button.
        Assert.Equal({clsYesNo.strClsYesNoMPDelete}, Messages(Sub() frm.btnDelete.PerformClick()))
        Assert.Equal(0, frm.dgvDaily.Rows.Count)
        Assert.False(frm.btnDelete.Enabled)
    End Sub

    <Fact>
    Public Sub WeeklySettingPricesTheWeekFromItsStart()
        ' MarketPriceType 1 switches the screen to weekly prices. The trading-day box is hidden,
        ' and a date moves back to the Sunday that starts its week.
        Execute("UPDATE Systems SET MarketPriceType = 1")
        Dim frm As frmDaily = Opened(Of frmDaily)()
        Assert.False(frm.chkTradingDay.Visible)
        frm.btnNew.PerformClick()
        ' Wednesday 13 March 2024 is in the week from Sunday 10 March.
        frm.dtpDate.Value = #3/13/2024#
        Assert.Equal(#3/10/2024#, frm.dtpDate.Value.Date)
        frm.txtMarketPrice.Text = "4"
        Assert.Equal({clsYesNo.strClsYesNoWeekly}, Messages(Sub() frm.btn_save.PerformClick()))
        Assert.Equal(4.0, CDbl(dtblMain("SELECT MarketPrice FROM MarketPriceWeekly WHERE WeekStart = ?", #3/10/2024#).Rows(0)(0)))
        Using rbtn As New RadioButton With {.Text = "Year to Date Report"}
            Assert.True(checkWeeklyMarketPrice("10 Mar 2024", "16 Mar 2024", rbtn))
        End Using
    End Sub

    <Fact>
    Public Sub TradingDayWithoutAPriceIsRefusedAndNothingIsWritten()
        Dim frm As frmDailyRange = Opened(Of frmDailyRange)()
        frm.dtpStart.Value = #3/4/2024#
        frm.dtpEnd.Value = #3/5/2024#
        frm.btnFill.PerformClick()
        ' Only 4 March gets a price, and 5 March, a trading day, is left blank. Save refuses after
        ' its prompt, puts the current cell on that row (index 1) and writes nothing.
        frm.dgvDaily.Rows(0).Cells("MarketPrice").Value = 2
        Assert.Equal({clsYesNo.strClsYesNoDailyRange, clsErrorMsg.strClsErrorMsgMPPrice}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgvDaily.CurrentCell.RowIndex)
        Assert.Equal(0, CInt(dtblMain("SELECT Count(ID) FROM MarketPriceDaily").Rows(0)(0)))

        ' An end date before the start is refused by Fill itself, with no save involved.
        frm.dtpEnd.Value = #3/3/2024#
        Assert.Equal({clsErrorMsg.strClsErrorMsgMPEndDate}, Messages(Sub() frm.btnFill.PerformClick()))
    End Sub

End Class
