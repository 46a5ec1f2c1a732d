Imports System.IO
Imports System.Data.OleDb
Imports FinEPS
Imports SolleZo

''' <summary>
''' The option/warrant reports: frmRptExercise and frmRptMovement, opened as mdlMenu.ShowForm
''' opens them, on the company of Company with the financial years 2023 and 2024, a daily market price
''' for each of their days, and an option of 10,000 issued on 1 Mar 2023 (through clsIssueOptionWarrant)
''' and exercised 3,000 in May 2023 and 2,000 in May 2024.
''' </summary>
<Collection("FinEPS company")>
Public Class OptionReportTests
    Inherits Company

    Private ReadOnly intSubID As Integer

    Public Sub New()
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            Dim trans As OleDbTransaction = conn.BeginTransaction()
            Dim dtDay As Date = #1/1/2023#
            While dtDay <= #12/31/2024#
                Dim blnTrading As Boolean = dtDay.DayOfWeek <> DayOfWeek.Saturday AndAlso dtDay.DayOfWeek <> DayOfWeek.Sunday
                Execute(conn, trans, "INSERT INTO MarketPriceDaily(PriceDate, TradingDay, MarketPrice) VALUES(?, ?, ?)", dtDay, blnTrading, If(blnTrading, 2 + dtDay.Month / 100, 0))
                dtDay = dtDay.AddDays(1)
            End While
            intSubID = Execute(conn, trans, "INSERT INTO SubCategory(Name, Description, MainCategoryID, NewCategory) VALUES(?, ?, 4, 1)", "ESOS", "ESOS")
            trans.Commit()
        End Using

        ' The option as its issue screen saves it: one exercise-price and ratio period over its life.
        Dim htbl As New Hashtable From {{"dtpFrom1", New TextBox With {.Text = "01 Mar 2023"}}, {"dtpTo1", New TextBox With {.Text = "31 Dec 2026"}},
                                        {"txtPrice1", New TextBox With {.Text = "1.5"}}, {"txtNoPS1", New TextBox With {.Text = "1"}}, {"txtNoOS1", New TextBox With {.Text = "1"}}}
        Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Mar 2023", intSubID, 15, "10000", "31 Dec 2026", 1, htbl, 4))
        Exercise(#5/15/2023#, 3000)
        Exercise(#5/15/2024#, 2000)
    End Sub

    Protected Overrides Function Years() As Integer()
        Return {2023, 2024}
    End Function

    ''' <summary>Runs an insert with its values and gives back the new row's ID.</summary>
    Private Overloads Shared Function Execute(ByVal conn As OleDbConnection, ByVal trans As OleDbTransaction, ByVal strSQL As String, ByVal ParamArray values() As Object) As Integer
        Dim cmd As New OleDbCommand(strSQL, conn) With {.Transaction = trans}
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
        cmd.ExecuteNonQuery()
        cmd.CommandText = "SELECT @@IDENTITY"
        cmd.Parameters.Clear()
        Return CInt(cmd.ExecuteScalar())
    End Function

    ''' <summary>An exercise of option 1 at its 1 : 1 ratio and price 1.50, the rows the exercise screen writes.</summary>
    Private Shared Sub Exercise(ByVal dtDate As Date, ByVal intNo As Integer)
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            Dim trans As OleDbTransaction = conn.BeginTransaction()
            Dim intTransID As Integer = Execute(conn, trans, "INSERT INTO OptionTrans(OptionID, TransDate, NoOfCovOption, NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, OptionsRatioId, AntiDilution, MethodOfComputation, TypeOfShareID) " &
                                                "VALUES(1, ?, ?, ?, 1, 1, 1, 0, 0, 13)", dtDate, intNo, intNo)
            Execute(conn, trans, "INSERT INTO OptionTransHistoryExcercisePrice(OptionID, OptionTransID, Price) VALUES(1, ?, 1.5)", intTransID)
            trans.Commit()
        End Using
    End Sub

    ''' <summary>Picks a financial year as the user does: the item chosen, then SelectionChangeCommitted.</summary>
    Private Shared Sub PickYear(ByVal cbo As ComboBox, ByVal strYear As String)
        cbo.SelectedIndex = cbo.FindStringExact(strYear)
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cbo, {EventArgs.Empty})
    End Sub

    ''' <summary>Display Report on FY2024, and the data source the viewer got, with its report definition beside the program.</summary>
    Private Function Displayed(ByVal frm As Form, ByVal rptVw As Microsoft.Reporting.WinForms.ReportViewer, ByVal btnDisplay As Button, ByVal cboYear As ComboBox, ByVal strSource As String) As DataTable
        PickYear(cboYear, "FY2024")
        Assert.Empty(Messages(Sub() btnDisplay.PerformClick()))
        Assert.True(frm.Enabled)
        Assert.True(rptVw.Enabled)
        ' A trial copy views the report but cannot print or export it.
        Assert.False(rptVw.ShowPrintButton)
        Dim rds As Microsoft.Reporting.WinForms.ReportDataSource = rptVw.LocalReport.DataSources.Single()
        Assert.Equal(strSource, rds.Name)
        Assert.Contains("Name=""" & strSource & """", File.ReadAllText(ReportFile(rptVw)))
        Return CType(rds.Value, DataTable)
    End Function

    Private Shared Function Row(ByVal dtbl As DataTable, ByVal strDesc As String) As Object()
        Return dtbl.Rows.Cast(Of DataRow).Single(Function(dr) CStr(dr("colReportDesc")) = strDesc).ItemArray
    End Function

    <Fact>
    Public Sub YearlyExerciseReportListsTheExerciseOfEachYear()
        Dim frm As frmRptExercise = Opened(Of frmRptExercise)()
        Assert.Equal("Details of Option/Warrant Exercise", frm.Text)
        Dim dtbl As DataTable = Displayed(frm, frm.rptVw, frm.btnDisplayReport, frm.CbYear, "ds_dtblExerciseReport")

        Assert.Equal("FinEPS Details of Option Exercised Report", frm.rptVw.LocalReport.Parameters("ReportName"))
        Dim lstTitles = dtbl.Rows.Cast(Of DataRow).Where(Function(dr) CStr(dr("colExtra8")) = "Title" AndAlso CStr(dr("colCYrBas")) = "").Select(Function(dr) CStr(dr("colReportDesc"))).ToList()
        Assert.Equal({"Details of option exercised for the period ended 31 Dec 2024", "Details of option exercised for the period ended 31 Dec 2023"}, lstTitles)
        ' Each year: its two title rows, then each month with its total line.
        Assert.Equal(2 * (2 + 12 * 2), dtbl.Rows.Count)
        Dim objMay() As Object = Row(dtbl, "01 May 2024 - 31 May 2024")
        Assert.Equal({"2.0500 - 2.0500", "ESOS issued on 01 Mar 2023", "Auto", "1.50", "1 : 1.000000", "2,000", "2,000"}, objMay.Skip(1).Take(7).Select(Function(o) CStr(o)))
        ' The total line under each period counts that year's exercises only.
        Dim lstRows = dtbl.Rows.Cast(Of DataRow).ToList()
        For Each strPeriod As String In {"01 May 2024 - 31 May 2024", "01 May 2023 - 31 May 2023"}
            Dim intRow As Integer = lstRows.FindIndex(Function(dr) CStr(dr("colReportDesc")) = strPeriod)
            Assert.Equal({lstRows(intRow)("colExtra2"), "Total"}, {lstRows(intRow + 1)("colExtra2"), lstRows(intRow + 1)("colExtra8")})
        Next
        Assert.Equal("3,000", CStr(Row(dtbl, "01 May 2023 - 31 May 2023")(7)))
        Assert.Equal(" - ", CStr(Row(dtbl, "01 Jun 2024 - 30 Jun 2024")(2)))
    End Sub

    <Fact>
    Public Sub MovementReportShowsOpeningExercisedAndClosingBalances()
        ' As many lapse in August 2023 as were exercised in May 2023.
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            Execute(conn, Nothing, "INSERT INTO OptionRedemption(OptionID, TransDate, NoOfOption, TypeOfShareID) VALUES(1, ?, 3000, 20)", #8/15/2023#)
        End Using
        Dim frm As frmRptMovement = Opened(Of frmRptMovement)()
        Dim dtbl As DataTable = Displayed(frm, frm.rptVw, frm.btnDisplayReport, frm.CbYear, "ds_dtblMovementReport")

        Dim lstLines = dtbl.Rows.Cast(Of DataRow).Where(Function(dr) CStr(dr("colReportDesc")) = "ESOS").ToList()
        Assert.Equal(2, lstLines.Count)
        ' FY2024: 4,000 brought forward, 2,000 exercised, 2,000 carried; FY2023: 10,000 granted, 3,000 exercised, 3,000 lapsed.
        Assert.Equal({"4,000", "0", "(2,000)", "0", "2,000"}, {"colExtra2", "colExtra3", "colExtra4", "colExtra5", "colExtra6"}.Select(Function(c) CStr(lstLines(0)(c))))
        Assert.Equal({"0", "10,000", "(3,000)", "(3,000)", "4,000"}, {"colExtra2", "colExtra3", "colExtra4", "colExtra5", "colExtra6"}.Select(Function(c) CStr(lstLines(1)(c))))
        Assert.Equal({"01 Mar 2023", "31 Dec 2026", "1.5000"}, {"colCYrBas", "colCYrDil", "colPYrBas"}.Select(Function(c) CStr(lstLines(0)(c))))
        Assert.Equal("As at 01 Jan 2024", CStr(dtbl.Rows(1)("colExtra2")))
    End Sub

    <Fact>
    Public Sub EpsReportCountsEachExerciseAndNoSharesForOptionsAtTheMarketPrice()
        ' A second exercise like the first of FY2024, 1,000,000 ordinary shares from 1 Jan 2023, a profit of 1,000 a
        ' month, and FY2023's market price at the options' exercise price of 1.50.
        Exercise(#5/15/2024#, 2000)
        Dim lstSQL As New List(Of String) From {
            "INSERT INTO OrdShare(IssueDate, NoOfShares, IssuePrice, SubCategoryID, TypeOfShareID, PaymentMethod) VALUES(#01 Jan 2023#, 1000000, 1, 1, 1, 1)",
            "INSERT INTO PaymentMethod(ShareID, PaymentDate, PaymentAmount) VALUES(1, #01 Jan 2023#, 1000000)",
            "UPDATE MarketPriceDaily SET MarketPrice = 1.5 WHERE TradingDay = True AND PriceDate < #01 Jan 2024#"}
        For intMonth As Integer = 1 To 24
            lstSQL.Add("INSERT INTO OperationProfitOrLoss(YearId, QuarterId, MonthId, ProfitCon, ProfitDcon, Total) VALUES(" & (intMonth + 11) \ 12 & ", 0, " & intMonth & ", 1000, 0, 1000)")
        Next
        Execute(lstSQL.ToArray())
        Dim frm As RptParam = Opened(Of RptParam)()
        Dim lstRows = Displayed(frm, frm.rptVwMain, frm.btnDisplayReport, frm.CbYear, "ds_dtEPS").Rows.Cast(Of DataRow).ToList()

        ' FY2024 weighs both exercises of 2,000 by 231 of its 366 days; FY2023's options add no shares.
        Assert.Equal("1,005,524", CStr(lstRows.First(Function(dr) CStr(dr("colReportDesc")) = "Weighted average number of ordinary shares outstanding")("colCYrBas")))
        Assert.Equal("1,001,899", CStr(lstRows.First(Function(dr) CStr(dr("colReportDesc")) = "Weighted average number of ordinary shares for Diluted EPS")("colCYrDil")))
    End Sub

    <Fact>
    Public Sub PeriodWithoutItsMarketPricesIsRefused()
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            Dim cmd As New OleDbCommand("DELETE FROM MarketPriceDaily WHERE PriceDate >= ?", conn)
            cmd.Parameters.AddWithValue("?", #12/1/2024#)
            cmd.ExecuteNonQuery()
        End Using
        For Each frm As frmRptExercise In {Opened(Of frmRptExercise)(), Opened(Of frmRptMovement)()}
            PickYear(frm.CbYear, "FY2024")
            Assert.Equal({clsErrorMsg.strClsErrorMsgRNoDaily("FY2024")}, Messages(Sub() frm.btnDisplayReport.PerformClick()))
            Assert.True(frm.Enabled)
            Assert.False(frm.rptVw.Enabled)
        Next
    End Sub
End Class
