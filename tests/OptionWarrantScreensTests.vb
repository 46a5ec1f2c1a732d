Imports System.IO
Imports FinEPS
Imports SolleZo
Imports System.Data.OleDb

''' <summary>
''' The Conversion menu's option and warrant screens (issue 15): frmOptionConv, frmWarrantConv,
''' frmOptionRedemption and frmWarrantLapse, opened as mdlMenu.ShowForm opens them, on a company
''' database copied from the template eps2.mdb into a temp folder, with the financial year 2024 and
''' an option and a warrant issued through clsIssueOptionWarrant, logged in as the template's admin.
''' </summary>
<Collection("FinEPS company")>
Public Class OptionWarrantScreensTests
    Implements IDisposable

    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "OptionWarrantScreens-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly lstForms As New List(Of Form)
    Private ReadOnly intOptionID, intWarrantID As Integer

    Public Sub New()
        ' The template beside FinEPS.exe, built with it (tests/bin/<Configuration>/net48 and 003_FinEPS/src/bin/<Configuration>/net48).
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim strTemplate As String = Path.Combine(strBin, "..", "..", "..", "..", "003_FinEPS", "src", "bin", Path.GetFileName(Path.GetDirectoryName(strBin)), "net48", "eps2.mdb")
        Directory.CreateDirectory(strFolder)
        strApplicationPath = Path.Combine(strFolder, "TST.mdb")
        File.Copy(strTemplate, strApplicationPath)

        Dim lstSQL As New List(Of String) From {
            "INSERT INTO PeriodYear(FiscalYear, Description, StartDate, EndDate, NoOfDays, ReportDate, TaxRate) VALUES('FY2024', 'FY2024', #01 Jan 2024#, #31 Dec 2024#, 366, #30 Apr 2025#, 24)",
            "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(2, 'ESOS 2024', 'ESOS 2024', 4, 0)",
            "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(3, 'Warrant A', 'Warrant A', 5, 1)"}
        For intMonth As Integer = 1 To 12
            Dim dtStart As New Date(2024, intMonth, 1)
            lstSQL.Add(String.Format("INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays) VALUES('{0}', 1, {1}, #{2:dd MMM yyyy}#, #{3:dd MMM yyyy}#, {4})",
                                     MonthName(intMonth), (intMonth + 2) \ 3, dtStart, dtStart.AddMonths(1).AddDays(-1), Date.DaysInMonth(2024, intMonth)))
        Next
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            For Each strSQL As String In lstSQL
                Call New OleDbCommand(strSQL, conn).ExecuteNonQuery()
            Next
        End Using

        ' What frmSplashLogin leaves behind for the admin: the company file, the group's rights and no
        ' data lock; the licence check leaves a trial copy.
        Dim dtblRights As DataTable = dtblMain("SELECT formCode, SaveAction, UpdateAction, DeleteAction, ViewAction, UserSetup.UserID " &
                                               "FROM SecuritiesTrans INNER JOIN UserSetup ON SecuritiesTrans.GroupID = UserSetup.GroupID " &
                                               "WHERE SecuritiesTrans.GroupID = ? AND UserSetup.UserID = ?", 1, "admin")
        dtLoginAction.Rows.Clear()
        dtLoginAction.Columns.Clear()
        dtLoginAction.Merge(dtblRights)
        blnDataLock = False
        blnTrialVersion = True

        intOptionID = Issued(2, 15, 4)
        intWarrantID = Issued(3, 16, 5)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstForms
            frm.Dispose()
        Next
        blnTrialVersion = False
        Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>
    ''' 1,000 issued on 1 Jan 2024 as the issue screens save them: one exercise period up to the
    ''' expiry on 31 Dec 2026, 2 of them for 3 ordinary shares at an exercise price of 1.50.
    ''' </summary>
    Private Shared Function Issued(ByVal intSubID As Integer, ByVal intType As Short, ByVal intMainID As Short) As Integer
        Dim htbl As New Hashtable
        For Each kv In New Dictionary(Of String, String) From {{"dtpFrom1", "01 Jan 2024"}, {"dtpTo1", "31 Dec 2026"}, {"txtPrice1", "1.50"}, {"txtNoPS1", "2"}, {"txtNoOS1", "3"}}
            htbl.Add(kv.Key, New TextBox With {.Text = kv.Value})
        Next
        Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Jan 2024", intSubID, intType, "1000", "31 Dec 2026", 1, htbl, intMainID))
        Return CInt(dtblMain("SELECT Max(ID) FROM Options").Rows(0)(0))
    End Function

    ''' <summary>The screen as the menu opens it: mdlMenu.ShowForm by class name, a child of frmMDI.</summary>
    Private Function Opened(Of T As Form)() As T
        Dim frmMain As frmMDI = FinEPS.My.MyProject.Forms.frmMDI
        ' As after the login: the main window is shown, its menus set from the rights.
        If Not frmMain.Visible Then frmMain.Show()
        Assert.Equal(GetType(T).Name, ShowForm(GetType(T).Name, frmMain)(0))
        lstForms.Add(frmMain.MdiChildren.OfType(Of T).Single())
        Return lstForms.Last()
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

    Private Function Balance(ByVal intID As Integer) As Double()
        Dim drow As DataRow = dtblMain("SELECT OptionBalance, AmtConverted, AmtRedemption FROM Options WHERE ID = ?", intID).Rows(0)
        Return {CDbl(drow(0)), If(IsDBNull(drow(1)), 0, CDbl(drow(1))), If(IsDBNull(drow(2)), 0, CDbl(drow(2)))}
    End Function

    <Fact>
    Public Sub ExercisingPartOfAnOptionLowersItsBalanceAndShowsInTheExerciseAndMovementReports()
        Dim frm As frmOptionConv = Opened(Of frmOptionConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #6/3/2024#
        frm.txtNoOption.Text = "401"
        Assert.Equal({"2 : 3", "1.50", "601"}, {frm.txtRatio.Text, frm.txtPrice.Text, frm.txtNoOS.Text})
        Assert.Equal({clsYesNo.strClsYesNoConversion}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({599.0, 401.0, 0.0}, Balance(intOptionID))
        Dim drowTrans As DataRow = Assert.Single(dtblMain("SELECT NoOfCovOption, NoOfOrdShares, TypeOfShareID FROM OptionTrans").Rows.Cast(Of DataRow))
        Assert.Equal({401.0, 601.0, 13.0}, {CDbl(drowTrans(0)), CDbl(drowTrans(1)), CDbl(drowTrans(2))})
        Assert.Equal(601L, CLng(Assert.Single(frm.dgvConv.Rows.Cast(Of DataGridViewRow)).Cells("NoOfOrdShares").Value))

        ' Both reports of the year as frmExerciseLoading and frmMovementLoading run them.
        Dim objExercise As New clsExercisePerpareReport With {.ReportMode = "Yearly", .CurrentYearStartDate = "01 Jan 2024", .CurrentYearEndDate = "31 Dec 2024",
                                                             .CurrentYearId = 1, .CurrentYearDesc = "FY2024", .PnLRecordType = 0, .reportType = 0, .YearsInReport = 1}
        objExercise.main()
        Dim drowJune As DataRow = objExercise.dtblExercise.Rows.Cast(Of DataRow).Single(Function(drow) drow("colReportDesc").ToString().StartsWith("01 Jun 2024"))
        Assert.Equal({"ESOS 2024 issued on 01 Jan 2024", "1.50", "401", "601"}, {drowJune("colCYrDil"), drowJune("colPYrDil"), drowJune("colExtra2"), drowJune("colExtra3")})

        Dim objMovement As New clsMovementPrepareReport With {.ReportMode = "Yearly", .CurrentYearStartDate = "01 Jan 2024", .CurrentYearEndDate = "31 Dec 2024", .CurrentYearReportDate = "30 Apr 2025",
                                                             .CurrentYearId = 1, .CurrentYearDesc = "FY2024", .PnLRecordType = 0, .reportType = 0, .YearsInReport = 1}
        objMovement.Main()
        Dim drowOption As DataRow = objMovement.dtblReport.Rows.Cast(Of DataRow).Single(Function(drow) drow("colReportDesc").ToString() = "ESOS 2024")
        Assert.Equal({"1,000", "(401)", "0", "599"}, {drowOption("colExtra3"), drowOption("colExtra4"), drowOption("colExtra5"), drowOption("colExtra6")})
    End Sub

    <Fact>
    Public Sub WarrantLapseLowersItsBalance()
        Dim frm As frmWarrantLapse = Opened(Of frmWarrantLapse)()
        Assert.Equal({"frmWarrantLapse", "Warrant Lapse"}, {frm.Name, frm.Text})
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #9/30/2024#
        frm.txtNoOption.Text = "250"
        Assert.Equal({clsYesNo.strClsYesNoWrLapse}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({750.0, 0.0, 250.0}, Balance(intWarrantID))
        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intOptionID))
        Assert.Equal(21, CInt(dtblMain("SELECT TypeOfShareID FROM OptionRedemption WHERE OptionID = ?", intWarrantID).Rows(0)(0)))
        Assert.Single(frm.dgvConv.Rows.Cast(Of DataGridViewRow))
    End Sub

    <Fact>
    Public Sub ExercisingMoreThanTheBalanceIsRefused()
        Dim frm As frmWarrantConv = Opened(Of frmWarrantConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #3/1/2025#
        frm.txtNoOption.Text = "1001"
        Assert.Equal({clsYesNo.strClsYesNoConversion, clsErrorMsg.strClsErrorMsgInssuficient("01 Mar 2025", "1,000")}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intWarrantID))
        Assert.Equal(0, dtblMain("SELECT ID FROM OptionTrans").Rows.Count)
        Assert.Equal(1, frm.tcbConv.SelectedIndex)
    End Sub

    <Fact>
    Public Sub EditingAndDeletingAnExerciseMovesItsOptionsBack()
        Dim frm As frmOptionConv = Opened(Of frmOptionConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #6/3/2024#
        frm.txtNoOption.Text = "400"
        Messages(Sub() frm.btnSave.PerformClick())

        ' A double click on the exercise opens it for editing.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.dgvConv, {New DataGridViewCellEventArgs(3, 0)})
        Assert.Equal({"400", "600"}, {frm.txtNoOption.Text, frm.txtBalance.Text})
        frm.txtNoOption.Text = "1000"
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal({0.0, 1000.0, 0.0}, Balance(intOptionID))
        Assert.Equal(1500.0, CDbl(dtblMain("SELECT NoOfOrdShares FROM OptionTrans").Rows(0)(0)))

        Assert.Equal({clsYesNo.strClsYesNoConvDelete}, Messages(Sub() frm.btnDelete.PerformClick()))
        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intOptionID))
        Assert.Equal(0, dtblMain("SELECT OptionTransID FROM OptionTransHistoryExcercisePrice").Rows.Count)
        Assert.Empty(frm.dgvConv.Rows)
    End Sub

End Class
