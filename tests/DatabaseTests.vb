Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports FinEPS
Imports SolleZo

' New company and login through the screens' own code. Each test is a fresh install: EPSsys.mdb and
' the template eps2.mdb, as the build makes them, in a temp folder the program is started from; the
' company file goes to the same folder. The tests begin behind the licence check (frmEPSmain).
Public Class DatabaseTests
    Implements IDisposable

    ' Under dotnet test the process is vstest's host, while the program opens its databases beside
    ' itself (Application.StartupPath, i.e. the folder of argv[0] under Mono).
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
    End Function

    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "DatabaseTests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly strArgs() As String = Environment.GetCommandLineArgs()
    Private Const strAbbr As String = "ABC"

    Public Sub New()
        Directory.CreateDirectory(strFolder)
        For Each strFile As String In {"EPSsys.mdb", "eps2.mdb"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), Path.Combine(strFolder, strFile))
        Next
        mono_runtime_set_main_args(1, {Path.Combine(strFolder, "FinEPS.exe")})
        ' What a new start of the program sets.
        EPSLibrary.strOriginalEPS2ApplicationPath = Application.StartupPath & "\eps2.mdb"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the menu asks whether to close the program; the answers are not looked at here.
        Messages(Sub()
                       For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                           frm.Dispose()
                       Next
                   End Sub)
        mono_runtime_set_main_args(strArgs.Length, strArgs)
        Directory.Delete(strFolder, True)
    End Sub

    Private Sub NewCompany(ByVal strPassword As String)
        Dim frm As New frmNewCompany
        frm.Show()
        frm.btnPn1Next.PerformClick()
        frm.txtName.Text = "Company " & strAbbr
        frm.txtAbbr.Text = strAbbr
        frm.txtPath.Text = strFolder
        frm.txtPassword.Text = strPassword
        frm.txtRecomfirm.Text = strPassword
        Assert.Empty(Messages(Sub() frm.btnFinish.PerformClick()))
    End Sub

    <Fact>
    Public Sub NewCompanyIsRegisteredCopiedFromTheTemplateAndOpensTheMenu()
        NewCompany("secret")

        Dim dtbl As DataTable = clsLibrary.dtblSysMain("SELECT CompanyName, Path FROM tblMain WHERE Abbr = '" & strAbbr & "'")
        Assert.Equal(1, dtbl.Rows.Count)
        Assert.Equal(strFolder & "\" & strAbbr & ".mdb", dtbl.Rows(0)("Path"))
        Assert.True(File.Exists(Path.Combine(strFolder, strAbbr & ".mdb")))
        Assert.Equal("Company " & strAbbr, clsLibrary.dtblMain("SELECT CompanyName FROM Systems").Rows(0)("CompanyName"))
        Assert.True(FinEPS.My.MyProject.Forms.frmMDI.Visible)
    End Sub

    <Fact>
    Public Sub OpenCompanyLogsInWithItsPasswordOnly()
        NewCompany("secret")
        FinEPS.My.MyProject.Forms.frmMDI.Hide()

        Dim frmSel As New frmSelect
        frmSel.Show()
        Dim intRow As Integer = frmSel.dgvSelect.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Abbr").Value) = strAbbr).Index
        frmSel.dgvSelect.CurrentCell = frmSel.dgvSelect.Rows(intRow).Cells("CompanyName")
        GetType(frmSelect).GetMethod("dgvSelect_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmSel, {frmSel.dgvSelect, New DataGridViewCellEventArgs(1, intRow)})
        frmSel.btnOk.PerformClick()

        With FinEPS.My.MyProject.Forms.frmSplashLogin
            Assert.True(.Visible)
            .txtID.Text = ""
            .txtPassword.Text = "secret"
            Assert.Equal({clsErrorMsg.strClsErrorMsgSUserID}, Messages(Sub() .btnLogin.PerformClick()))
            .txtID.Text = "admin"
            .txtPassword.Text = "wrong"
            Assert.Equal({clsErrorMsg.strClsErrorMsgSVerifyIDandPW}, Messages(Sub() .btnLogin.PerformClick()))
            Assert.False(FinEPS.My.MyProject.Forms.frmMDI.Visible)
            .txtPassword.Text = "secret"
            Assert.Empty(Messages(Sub() .btnLogin.PerformClick()))
        End With
        Assert.True(FinEPS.My.MyProject.Forms.frmMDI.Visible)
        Assert.True(EPSLibrary.confirmUser("secret", "admin"))
    End Sub

End Class
