Imports System.IO
Imports LanleTor
Imports FinEPS
Imports SolleZo

''' <summary>
''' User Setup (frmUser) and Delete Company (frmDelete), opened from frmMDI's menu as the program
''' opens them. Each test is a fresh install in a temp folder: the shipped licence files and the
''' databases the build makes, a trial started through LanleTor's wizard, and a new company made
''' through frmEPSmain and frmNewCompany, which logs in as admin and shows frmMDI.
''' </summary>
<Collection("FinEPS company")>
Public Class UserAndDeleteCompanyTests
    Implements IDisposable

    Private Const AdminPassword As String = "adminpw"
    Private ReadOnly start As New StartFolder
    Private ReadOnly mdi As frmMDI

    Public Sub New()
        ' The databases are made by FinEPS's build in its own output folder (tests\bin\<Config>\net48
        ' beside FinEPS\src\bin\<Config>\net48).
        Dim dirOut As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim strFinEPSOut As String = Path.Combine(dirOut.Parent.Parent.Parent.Parent.FullName, "FinEPS", "src", "bin", dirOut.Parent.Name, dirOut.Name)
        For Each strFile As String In {"EPSsys.mdb", "eps2.mdb"}
            File.Copy(Path.Combine(strFinEPSOut, strFile), Path.Combine(start.strFolder, strFile))
        Next
        ' What a start of FinEPS sets beside LanleTor's fields.
        strOriginalEPS2ApplicationPath = Application.StartupPath & "\eps2.mdb"

        ' The first start: LanleTor's wizard saves a trial record and asks for a restart, which the
        ' test host refuses.
        Call New clsSecurity().gf_LoadSecurity()
        start.StartTrial()

        ' The next start runs the trial: frmEPSmain checks the licence, then New company.
        start.StartProgram()
        FinEPS.My.MyProject.Forms.frmEPSmain.Show()
        Assert.True(blnTrialVersion)
        FinEPS.My.MyProject.Forms.frmEPSmain.btnNew.PerformClick()
        Dim frmNew As frmNewCompany = FinEPS.My.MyProject.Forms.frmNewCompany
        frmNew.btnPn1Next.PerformClick()
        frmNew.txtName.Text = "Test Company"
        frmNew.txtAbbr.Text = "TST"
        frmNew.txtPassword.Text = AdminPassword
        frmNew.txtRecomfirm.Text = AdminPassword
        frmNew.btnFinish.PerformClick()
        mdi = FinEPS.My.MyProject.Forms.frmMDI
        Assert.True(mdi.Visible)
        Assert.Equal("admin", strUserLoginID)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        With FinEPS.My.MyProject.Forms
            .frmMDI = Nothing
            .frmSplashLogin = Nothing
            .frmNewCompany = Nothing
            .frmEPSmain = Nothing
        End With
        blnTrialVersion = False
        start.Dispose()
    End Sub

    Private Function OpenUserSetup() As frmUser
        mdi.UserSetupToolStripMenuItem1.PerformClick()
        Return mdi.MdiChildren.OfType(Of frmUser).Single()
    End Function

    ''' <summary>New on the browse tab, the fields of the detail tab, and Save answered Yes.</summary>
    Private Function AddUser(ByVal frm As frmUser, ByVal strID As String, ByVal strPassword As String) As List(Of String)
        frm.btnNew.PerformClick()
        frm.txtID.Text = strID
        frm.txtName.Text = "User " & strID
        frm.txtPassword.Text = strPassword
        frm.txtConfirm.Text = strPassword
        Return Messages(Sub() frm.btnSave.PerformClick())
    End Function

    Private Function UserRow(ByVal frm As frmUser, ByVal strID As String) As DataGridViewRow
        Return frm.dgvUser.Rows.Cast(Of DataGridViewRow).SingleOrDefault(Function(r) CStr(r.Cells("UserID").Value) = strID)
    End Function

    ''' <summary>The login window as frmSelect shows it for the open company; returns its messages.</summary>
    Private Function LogIn(ByVal strID As String, ByVal strPassword As String) As List(Of String)
        Dim frm As frmSplashLogin = FinEPS.My.MyProject.Forms.frmSplashLogin
        frm.Show()
        frm.txtID.Text = strID
        frm.txtPassword.Text = strPassword
        Return Messages(Sub() frm.btnLogin.PerformClick())
    End Function

    ''' <summary>The abbreviations of the companies frmSelect lists, read with its own query.</summary>
    Private Shared Function CompanyList() As IEnumerable(Of String)
        Return clsLibrary.dtblSysMain("SELECT ID, CompanyName, Abbr, path FROM tblMain ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Abbr")))
    End Function

    <Fact>
    Public Sub UserAddedInUserSetupLogsInWithItsPasswordAndAWrongOneIsRefused()
        Dim frm As frmUser = OpenUserSetup()

        Assert.Equal({strClsYesNoUser}, AddUser(frm, "clerk", "clerkpw"))

        Assert.Equal("System Administrator", UserRow(frm, "clerk").Cells("GroupName").Value)
        Assert.Equal({strClsErrorMsgSVerifyIDandPW}, LogIn("clerk", "wrong"))
        Assert.True(FinEPS.My.MyProject.Forms.frmSplashLogin.Visible)
        Assert.Empty(LogIn("clerk", "clerkpw"))
        Assert.False(FinEPS.My.MyProject.Forms.frmSplashLogin.Visible)
        Assert.Equal("clerk", strUserLoginID)
        Assert.Equal("User clerk", strUserName)
    End Sub

    <Fact>
    Public Sub UserEditedInUserSetupLogsInWithTheNewPasswordOnly()
        Dim frm As frmUser = OpenUserSetup()
        AddUser(frm, "clerk", "oldpw")
        Dim row As DataGridViewRow = UserRow(frm, "clerk")
        frm.dgvUser.CurrentCell = row.Cells("UserID")
        ' A double-click on the row, as DataGridView raises it.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(frm.dgvUser, {New DataGridViewCellEventArgs(row.Cells("UserID").ColumnIndex, row.Index)})
        Assert.Equal("oldpw", frm.txtPassword.Text)
        Assert.False(frm.txtID.Enabled)
        frm.txtPassword.Text = "newpw"
        frm.txtConfirm.Text = "newpw"

        Assert.Equal({strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({strClsErrorMsgSVerifyIDandPW}, LogIn("clerk", "oldpw"))
        Assert.Empty(LogIn("clerk", "newpw"))
        Assert.Equal("clerk", strUserLoginID)
    End Sub

    <Fact>
    Public Sub UserDeletedInUserSetupCanNoLongerLogIn()
        Dim frm As frmUser = OpenUserSetup()
        AddUser(frm, "clerk", "clerkpw")
        frm.dgvUser.CurrentCell = UserRow(frm, "clerk").Cells("UserID")

        Assert.Equal({strClsYesNoDeleteUser}, Messages(Sub() frm.btnDelete.PerformClick()))

        Assert.Null(UserRow(frm, "clerk"))
        Assert.Equal({strClsErrorMsgSVerifyIDandPW}, LogIn("clerk", "clerkpw"))
    End Sub

    <Fact>
    Public Sub UserSetupKeepsTheAdminUserAndRefusesATakenUserIDAndAnUnverifiedPassword()
        Dim frm As frmUser = OpenUserSetup()
        frm.dgvUser.CurrentCell = UserRow(frm, "admin").Cells("UserID")
        Assert.Equal({strClsErrorMsgSDeleteAdminUser}, Messages(Sub() frm.btnDelete.PerformClick()))

        Assert.Equal({strClsErrorMsgSSameUserID}, AddUser(frm, "admin", "otherpw"))

        frm.btnNew.PerformClick()
        frm.txtID.Text = "clerk"
        frm.txtName.Text = "Clerk"
        frm.txtPassword.Text = "clerkpw"
        frm.txtConfirm.Text = "clerkpx"
        Assert.Equal({strClsErrorMsgSNerifyPW}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({"admin"}, frm.dgvUser.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("UserID").Value)))
        Assert.Empty(LogIn("admin", AdminPassword))
    End Sub

    <Fact>
    Public Sub DeleteCompanyRemovesItFromTheCompanyListAndItsFile()
        Dim strFile As String = strApplicationPath
        Assert.True(File.Exists(strFile))
        mdi.DeleteCompanyToolStripMenuItem.PerformClick()
        Dim frm As frmDelete = mdi.MdiChildren.OfType(Of frmDelete).Single()

        Assert.Equal({strClsYesNoDeleteComp}, Messages(Sub() frm.btnYes.PerformClick()))
        frm.txtPassword.Text = AdminPassword
        ' The session ends with a restart, which the test host refuses.
        Assert.Equal({strClsErrorMsgSDeleteSuccess},
                     Messages(Sub() Assert.Throws(Of NotSupportedException)(Sub() frm.btnFinish.PerformClick())))

        Assert.False(File.Exists(strFile))
        Assert.Empty(CompanyList())
    End Sub

    <Fact>
    Public Sub DeleteCompanyRefusesAWrongPasswordAndKeepsTheCompany()
        mdi.DeleteCompanyToolStripMenuItem.PerformClick()
        Dim frm As frmDelete = mdi.MdiChildren.OfType(Of frmDelete).Single()
        Messages(Sub() frm.btnYes.PerformClick())
        frm.txtPassword.Text = "wrong"

        Assert.Equal({strClsErrorMsgSPW}, Messages(Sub() frm.btnFinish.PerformClick()))

        Assert.True(File.Exists(strApplicationPath))
        Assert.Equal({"TST"}, CompanyList())
    End Sub
End Class
