Imports System.IO
Imports FinEPS
Imports SolleZo
Imports System.Data.OleDb

''' <summary>
''' The company database the screen tests work on: the template eps2.mdb copied into a temp folder,
''' with one financial year of four quarters and twelve months and preference share and option subcategories,
''' logged in as the template's admin. A test class inherits it, so each test gets a company of its own.
''' </summary>
Public MustInherit Class Company
    Implements IDisposable

    Protected Const YearID As Integer = 1
    Protected Const PrefSubID As Integer = 2
    Protected Const OptionSubID As Integer = 3
    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "Company-" & Guid.NewGuid().ToString("N"))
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
            "INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory) VALUES(3, 'Option A', 'Option A', 4, 0)"}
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
        strDateFormat = "dd MMM yyyy"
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
    Protected Function Opened(Of T As Form)() As T
        Dim frm As T = CType(AppDomain.CurrentDomain.CreateInstanceAndUnwrap("FinEPS", "FinEPS." & GetType(T).Name), T)
        lstForms.Add(frm)
        frm.Show()
        Return frm
    End Function

    ''' <summary>The EPS report's own check: Display on RptParam for the financial year.</summary>
    Protected Function ReportMessages() As List(Of String)
        Dim frm As RptParam = Opened(Of RptParam)()
        Return Messages(Sub() frm.btnDisplayReport.PerformClick())
    End Function

End Class
