Imports System.IO
Imports FinEPS
Imports SolleZo
Imports System.Data.OleDb

''' <summary>
''' The company database the screen tests work on: the template eps2.mdb copied into a temp folder,
''' with financial years of four quarters and twelve months (FY2024 unless the class names other Years) and
''' the subcategories of SubCategories, logged in as the template's admin on a trial copy. A test class
''' inherits it, so each test gets a company of its own.
''' </summary>
Public MustInherit Class Company
    Implements IDisposable

    Protected Const YearID As Integer = 1
    Protected Const PrefSubID As Integer = 2
    Protected Const OptionSubID As Integer = 3
    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "Company-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly lstForms As New List(Of Form)

    Public Sub New()
        ' The template beside FinEPS.exe, built with it (tests/bin/<Configuration>/net48 and FinEPS/src/bin/<Configuration>/net48).
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim strTemplate As String = Path.Combine(strBin, "..", "..", "..", "..", "FinEPS", "src", "bin", Path.GetFileName(Path.GetDirectoryName(strBin)), "net48", "eps2.mdb")
        Directory.CreateDirectory(strFolder)
        strApplicationPath = Path.Combine(strFolder, "TST.mdb")
        File.Copy(strTemplate, strApplicationPath)

        Dim lstSQL As New List(Of String)
        For Each strValues As String In SubCategories()
            lstSQL.Add("INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(" & strValues & ")")
        Next
        Dim intYears() As Integer = Years()
        For intYearID As Integer = 1 To intYears.Length
            Dim intYear As Integer = intYears(intYearID - 1)
            lstSQL.Add(String.Format("INSERT INTO PeriodYear(FiscalYear, Description, StartDate, EndDate, NoOfDays, ReportDate, TaxRate) VALUES('FY{0}', 'FY{0}', #01 Jan {0}#, #31 Dec {0}#, {1}, #30 Apr {2}#, 24)",
                                     intYear, New Date(intYear, 12, 31).DayOfYear, intYear + 1))
            For intMonth As Integer = 1 To 12
                Dim dtStart As New Date(intYear, intMonth, 1)
                Dim intQuarterID As Integer = (intYearID - 1) * 4 + (intMonth + 2) \ 3
                If intMonth Mod 3 = 1 Then
                    lstSQL.Add(String.Format("INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate) VALUES('Quarter {0}', {1}, #{2:dd MMM yyyy}#, #{3:dd MMM yyyy}#, {4}, #{5:dd MMM yyyy}#)",
                                             (intMonth + 2) \ 3, intYearID, dtStart, dtStart.AddMonths(3).AddDays(-1), (dtStart.AddMonths(3) - dtStart).Days, dtStart.AddMonths(5).AddDays(-1)))
                End If
                lstSQL.Add(String.Format("INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays) VALUES('{0}', {1}, {2}, #{3:dd MMM yyyy}#, #{4:dd MMM yyyy}#, {5})",
                                         MonthName(intMonth), intYearID, intQuarterID, dtStart, dtStart.AddMonths(1).AddDays(-1), Date.DaysInMonth(intYear, intMonth)))
            Next
        Next
        Execute(lstSQL.ToArray())

        ' What frmSplashLogin leaves behind for the admin: the company file, the group's rights and no data
        ' lock; the licence check leaves a trial copy.
        Dim dtblRights As DataTable = dtblMain("SELECT formCode, SaveAction, UpdateAction, DeleteAction, ViewAction, UserSetup.UserID " &
                                               "FROM SecuritiesTrans INNER JOIN UserSetup ON SecuritiesTrans.GroupID = UserSetup.GroupID " &
                                               "WHERE SecuritiesTrans.GroupID = ? AND UserSetup.UserID = ?", 1, "admin")
        dtLoginAction.Rows.Clear()
        dtLoginAction.Columns.Clear()
        dtLoginAction.Merge(dtblRights)
        strDateFormat = "dd MMM yyyy"
        blnDataLock = False
        intDataLockYearID = 0
        strDataLockYear = "01 Jan 1888"
        blnTrialVersion = True
    End Sub

    ''' <summary>The calendar years the company has a financial year for, its ID counted from 1 in this order.</summary>
    Protected Overridable Function Years() As Integer()
        Return {2024}
    End Function

    ''' <summary>The subcategories the company starts with beside the template's ordinary share, each the VALUES of ID, Name, Description, MainCategoryID, NewCategory.</summary>
    Protected Overridable Function SubCategories() As String()
        Return {PrefSubID & ", 'Pref A', 'Pref A', 2, 0", OptionSubID & ", 'Option A', 'Option A', 4, 0"}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstForms
            frm.Dispose()
        Next
        blnTrialVersion = False
        Directory.Delete(strFolder, True)
    End Sub

    Protected Shared Sub Execute(ByVal ParamArray strSQL() As String)
        Using conn As New OleDbConnection(New constr().ConnectDB())
            conn.Open()
            For Each strOne As String In strSQL
                Call New OleDbCommand(strOne, conn).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' 1,000 issued on 1 Jan 2024 as the issue screens save them: one exercise period up to the
    ''' expiry on 31 Dec 2026, 2 of them for 3 ordinary shares at an exercise price of 1.50.
    ''' </summary>
    Friend Shared Function Issued(ByVal intSubID As Integer, ByVal intType As Short, ByVal intMainID As Short) As Integer
        Dim htbl As New Hashtable
        For Each kv In New Dictionary(Of String, String) From {{"dtpFrom1", "01 Jan 2024"}, {"dtpTo1", "31 Dec 2026"}, {"txtPrice1", "1.50"}, {"txtNoPS1", "2"}, {"txtNoOS1", "3"}}
            htbl.Add(kv.Key, New TextBox With {.Text = kv.Value})
        Next
        Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Jan 2024", intSubID, intType, "1000", "31 Dec 2026", 1, htbl, intMainID))
        Return CInt(dtblMain("SELECT Max(ID) FROM Options").Rows(0)(0))
    End Function

    ''' <summary>The screen as the menu opens it: mdlMenu.ShowForm by class name, a child of frmMDI.</summary>
    Protected Function Opened(ByVal strName As String) As Form
        Dim frmMain As frmMDI = FinEPS.My.MyProject.Forms.frmMDI
        ' As after the login: the main window is shown, its menus set from the rights.
        If Not frmMain.Visible Then frmMain.Show()
        Assert.Equal(strName, ShowForm(strName, frmMain)(0))
        lstForms.Add(frmMain.MdiChildren.Single(Function(frm) frm.Name = strName AndAlso Not lstForms.Contains(frm)))
        Return lstForms.Last()
    End Function

    Protected Function Opened(Of T As Form)() As T
        Return CType(Opened(GetType(T).Name), T)
    End Function

    ''' <summary>
    ''' The viewer's report definition: its path starts at the test host's folder, and the definitions that ship
    ''' beside FinEPS.exe are copied beside the tests.
    ''' </summary>
    Protected Shared Function ReportFile(ByVal rptVw As Microsoft.Reporting.WinForms.ReportViewer) As String
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) & rptVw.LocalReport.ReportPath.Substring(Application.StartupPath.Length).Replace("\", Path.DirectorySeparatorChar)
    End Function

    ''' <summary>A double click on the cell, as the user opens a row to edit.</summary>
    Protected Shared Sub DoubleClick(ByVal cell As DataGridViewCell)
        cell.DataGridView.CurrentCell = cell
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(cell.DataGridView, {New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex)})
    End Sub

    ''' <summary>The EPS report's own check: Display on RptParam for the financial year.</summary>
    Protected Function ReportMessages() As List(Of String)
        Dim frm As RptParam = Opened(Of RptParam)()
        Return Messages(Sub() frm.btnDisplayReport.PerformClick())
    End Function

End Class
