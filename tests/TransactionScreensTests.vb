Imports System.IO
Imports FinEPS
Imports SolleZo
Imports System.Data.OleDb

''' <summary>
''' The Transaction menu's entry screens (issue 16): frmDividend, ProfitSetupFrm and AdjustmentsFrm,
''' opened as mdlMenu.ShowForm opens them, on a company database copied from the template eps2.mdb
''' into a temp folder, with one financial year of four quarters and twelve months and one
''' preference share, logged in as the template's admin.
''' </summary>
<Collection("FinEPS company")>
Public Class TransactionScreensTests
    Implements IDisposable

    Private Const YearID As Integer = 1
    Private Const PrefSubID As Integer = 2
    Private Const PrefShareID As Integer = 1
    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "TransactionScreens-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly lstForms As New List(Of Form)

    Public Sub New()
        ' The template beside FinEPS.exe, built with it (tests/bin/<Configuration>/net48 and 003_FinEPS/src/bin/<Configuration>/net48).
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim strTemplate As String = Path.Combine(strBin, "..", "..", "..", "..", "003_FinEPS", "src", "bin", Path.GetFileName(Path.GetDirectoryName(strBin)), "net48", "eps2.mdb")
        Directory.CreateDirectory(strFolder)
        strApplicationPath = Path.Combine(strFolder, "TST.mdb")
        File.Copy(strTemplate, strApplicationPath)

        Dim lstSQL As New List(Of String) From {
            "INSERT INTO PeriodYear(FiscalYear, Description, StartDate, EndDate, NoOfDays, ReportDate, TaxRate) VALUES('FY2024', 'FY2024', #01 Jan 2024#, #31 Dec 2024#, 366, #30 Apr 2025#, 24)",
            "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(2, 'Pref A', 'Pref A', 2, 0)",
            "INSERT INTO PrefShare(SubCategoryID, IssueDate, ExpiryDate, NoOfShares, PrefShareBalance, TypeOfShareID) VALUES(2, #01 Jan 2024#, #31 Dec 2030#, 1000, 1000, 9)"}
        For intMonth As Integer = 1 To 12
            Dim dtStart As New Date(2024, intMonth, 1)
            If intMonth Mod 3 = 1 Then
                lstSQL.Add(String.Format("INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate) VALUES('Quarter {0}', 1, #{1:dd MMM yyyy}#, #{2:dd MMM yyyy}#, {3}, #{4:dd MMM yyyy}#)",
                                         (intMonth + 2) \ 3, dtStart, dtStart.AddMonths(3).AddDays(-1), (dtStart.AddMonths(3) - dtStart).Days, dtStart.AddMonths(5).AddDays(-1)))
            End If
            lstSQL.Add(String.Format("INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays) VALUES('{0}', 1, {1}, #{2:dd MMM yyyy}#, #{3:dd MMM yyyy}#, {4})",
                                     MonthName(intMonth), (intMonth + 2) \ 3, dtStart, dtStart.AddMonths(1).AddDays(-1), Date.DaysInMonth(2024, intMonth)))
        Next
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            For Each strSQL As String In lstSQL
                Call New OleDbCommand(strSQL, conn).ExecuteNonQuery()
            Next
        End Using

        ' What frmSplashLogin leaves behind for the admin: the company file and the group's rights.
        Dim dtblRights As DataTable = dtblMain("SELECT formCode, SaveAction, UpdateAction, DeleteAction, ViewAction, UserSetup.UserID " &
                                               "FROM SecuritiesTrans INNER JOIN UserSetup ON SecuritiesTrans.GroupID = UserSetup.GroupID " &
                                               "WHERE SecuritiesTrans.GroupID = ? AND UserSetup.UserID = ?", 1, "admin")
        dtLoginAction.Rows.Clear()
        dtLoginAction.Columns.Clear()
        dtLoginAction.Merge(dtblRights)
        blnDataLock = False
        intDataLockYearID = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstForms
            frm.Dispose()
        Next
        Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>As mdlMenu.ShowForm builds a screen: by its class name in the FinEPS assembly.</summary>
    Private Function Opened(Of T As Form)() As T
        Dim frm As T = CType(AppDomain.CurrentDomain.CreateInstanceAndUnwrap("FinEPS", "FinEPS." & GetType(T).Name), T)
        lstForms.Add(frm)
        frm.Show()
        Return frm
    End Function

    ''' <summary>Runs the action and returns the text of each message box it opened (Mono's MessageBoxForm), answering Yes where it asks.</summary>
    Private Shared Function Messages(ByVal act As Action) As List(Of String)
        Dim lstText As New List(Of String)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             lstText.Add(CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                             Dim btnYes As Button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(btn) btn.Text.Replace("&", "") = "Yes")
                                             If btnYes IsNot Nothing Then btnYes.PerformClick() Else frm.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return lstText
    End Function

    ''' <summary>The EPS report's own check: Display on RptParam for the financial year.</summary>
    Private Function ReportMessages() As List(Of String)
        Dim frm As RptParam = Opened(Of RptParam)()
        Return Messages(Sub() frm.btnDisplayReport.PerformClick())
    End Function

    <Fact>
    Public Sub ProfitOfEveryMonthLetsTheReportPastItsProfitCheck()
        Dim strMissing As String = clsErrorMsg.strClsErrorMsgRProfit("months", "FY2024")
        Assert.Contains(strMissing, ReportMessages())

        Dim frm As ProfitSetupFrm = Opened(Of ProfitSetupFrm)()
        frm.btnAdd.PerformClick()
        Assert.Equal(12, frm.dgvPeriod.Rows.Count)
        For Each dgvRow As DataGridViewRow In frm.dgvPeriod.Rows
            dgvRow.Cells("colProfitCon").Value = "1000"
            dgvRow.Cells("colProfitDcon").Value = "-250.5"
        Next
        Assert.Equal({clsYesNo.strClsYesNoProNLoss}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgvProfit.Rows.Count)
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
        frm.dgvSchedule.Rows(2).Cells("colAmount").Value = "5000"
        Assert.Equal({clsYesNo.strClsYesNoDivPayment}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal(5000L, sumDivPaymentMonthly("Div", 3, PrefShareID))
        Assert.Equal(0L, sumDivPaymentMonthly("Div", 4, PrefShareID))
        Assert.Equal(1, frm.dgvDiv.Rows.Count)

        Dim dtblReport As DataTable = clsOtherListingRptTransaction.TransactionReport(1, YearID, "pref|" & PrefSubID, 0)
        Dim drowMarch As DataRow = dtblReport.Rows.Cast(Of DataRow).Single(Function(drow) drow(1).ToString() = "March 2024")
        Assert.Equal({"Dividend payment(Net of tax)", "5,000"}, {drowMarch(2).ToString(), drowMarch(3).ToString()})
        Assert.Equal(2 + 12, dtblReport.Rows.Count)
    End Sub

    <Fact>
    Public Sub AdjustmentIsReadByTheProfitAndLossOfTheEpsReport()
        Dim frm As AdjustmentsFrm = Opened(Of AdjustmentsFrm)()
        frm.btnAdd.PerformClick()
        frm.cboPeriod.SelectedIndex = 5
        frm.txtJournal.Text = "JV-7"
        frm.txtDesc.Text = "Write-back of provision"
        frm.txtAmount.Text = "-1200"
        Assert.Equal({clsYesNo.strClsYesNoSaveAdjust}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1, frm.dgvAdjust.Rows.Count)

        ' clsPnL's own read for a one-year yearly report on monthly figures.
        Dim objParam As New clsPrepareReport With {.ReportMode = "Yearly", .CurrentYearId = YearID, .PnLRecordType = 0}
        GetType(clsPrepareReport).GetField("YrInRpt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(objParam, 1)
        Dim dtblAdjust As DataTable = CType(GetType(clsPnL).GetMethod("loadAdjustment", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New clsPnL(objParam), Nothing), DataTable)
        Dim drowAdjust As DataRow = Assert.Single(dtblAdjust.Rows.Cast(Of DataRow))
        Assert.Equal({"Write-back of provision", "-1200", "6"}, {drowAdjust("ShortDesc").ToString(), drowAdjust("AdjustmentAmt").ToString(), drowAdjust("MonthId").ToString()})
        Assert.Equal("June 2024", dtblMain("SELECT Period FROM AdjOnEarning").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NonNumericAmountIsRefused()
        Dim frm As AdjustmentsFrm = Opened(Of AdjustmentsFrm)()
        frm.btnAdd.PerformClick()
        frm.txtAmount.Text = "12O0"
        Assert.Equal({clsYesNo.strClsYesNoSaveAdjust, clsErrorMsg.strClsErrorMsgDataGrid("")}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(0, dtblMain("SELECT ID FROM AdjOnEarning").Rows.Count)
        Assert.Equal(1, frm.tbcAdjust.SelectedIndex)
    End Sub

End Class
