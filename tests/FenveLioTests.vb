Imports System.IO
Imports System.Reflection
Imports FenveLio

''' <summary>
''' The patch program through frmPatch: a folder is chosen, Patch is clicked, and the message the
''' form shows is read from the message box and answered.
''' </summary>
Public Class FenveLioTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID in the name gives each test instance its own folder, and Dispose deletes it together
    ''' with its contents.
    ''' </summary>
    Private ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "FenveLioTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly frm As New frmPatch()

    Public Sub New()
        Directory.CreateDirectory(strFolder)
        frm.Show()
        ' The default-location box is unticked before the folder is typed into the location box.
        CType(frm.Controls.Find("chkDefault", True)(0), CheckBox).Checked = False
        ' What the browse dialog's OK does.
        frm.Controls.Find("txtLocation", True)(0).Text = strFolder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before the folder is deleted.
        frm.Close()
        Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>An install as LanleTor leaves it: LanleTor.lic with its security row and M_Version.</summary>
    Private Sub LayOutInstall(ByVal strEPSVersion As String, ByVal strPatchVersion As String)
        ' A text placeholder for the program; PatchWrites... checks that a real FinEPS assembly
        ' replaces it.
        File.WriteAllText(Path.Combine(strFolder, "FinEPS.exe"), "older program")
        Dim ds As New DataSet("NewDataSet")
        Dim dtblSecurity As DataTable = ds.Tables.Add("M_SecurityInformation")
        dtblSecurity.Columns.Add("CompanyName")
        dtblSecurity.Columns.Add("TrialVersion")
        dtblSecurity.Rows.Add("Company", "True")
        ' Passing Nothing leaves out the M_Version table, the case in which the theory expects
        ' CheckPreviousVersion.
        If strEPSVersion IsNot Nothing Then
            Dim dtblVer As DataTable = ds.Tables.Add("M_Version")
            dtblVer.Columns.Add("EPSVersion")
            dtblVer.Columns.Add("PatchVersion")
            dtblVer.Rows.Add(strEPSVersion, strPatchVersion)
        End If
        ' WriteSchema stores the table layout with the rows, so ReadXml gets the same tables back.
        ds.WriteXml(Path.Combine(strFolder, "LanleTor.lic"), XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>Clicks Patch and returns the text of the message box it shows.</summary>
    Private Function ClickPatch() As String
        ' Single fails unless Patch shows exactly one message box.
        Return Messages(Sub() CType(frm.Controls.Find("btnPatch", True)(0), Button).PerformClick()).Single()
    End Function

    Private Function ResourceString(ByVal strKey As String) As String
        ' The expected text is read from the form's own resources, so the test does not repeat it.
        Return New Resources.ResourceManager("FenveLio.Resources", GetType(frmPatch).Assembly).GetString(strKey)
    End Function

    <Fact>
    Public Sub PatchWritesThePayloadAndRecordsTheNewVersion()
        LayOutInstall("2.0.0", "2.0.1")

        Assert.Equal("SolleZo Patch Successfully.", ClickPatch())

        Assert.Equal("FinEPS", AssemblyName.GetAssemblyName(Path.Combine(strFolder, "FinEPS.exe")).Name)
        Assert.Equal("LanleTor", AssemblyName.GetAssemblyName(Path.Combine(strFolder, "LanleTor.dll")).Name)
        Assert.Equal("LorviRix", AssemblyName.GetAssemblyName(Path.Combine(strFolder, "LorviRix.dll")).Name)
        Dim ds As New DataSet()
        ds.ReadXml(Path.Combine(strFolder, "LanleTor.lic"))
        ' Both versions become 2.1.0, and the security row is left as it was.
        Assert.Equal("2.1.0", ds.Tables("M_Version").Rows(0)("EPSVersion"))
        Assert.Equal("2.1.0", ds.Tables("M_Version").Rows(0)("PatchVersion"))
        Assert.Equal("Company", ds.Tables("M_SecurityInformation").Rows(0)("CompanyName"))
        Dim pb As ProgressBar = CType(frm.Controls.Find("ProgressBar", True)(0), ProgressBar)
        ' The progress bar ends full.
        Assert.Equal(pb.Maximum, pb.Value)
    End Sub

    ''' <summary>
    ''' The cases are the same version, a newer EPSVersion with an older PatchVersion, and no
    ''' version table at all.
    ''' </summary>
    <Theory>
    <InlineData("2.1.0", "2.1.0", "LatestVersion")>
    <InlineData("2.2.0", "1.0.0", "LatestVersion")>
    <InlineData(Nothing, Nothing, "CheckPreviousVersion")>
    Public Sub NoPatchUnlessTheInstallIsOlder(ByVal strEPSVersion As String, ByVal strPatchVersion As String, ByVal strKey As String)
        LayOutInstall(strEPSVersion, strPatchVersion)

        Assert.Equal(ResourceString(strKey), ClickPatch())

        ' When the patch is refused, none of its files are written.
        Assert.False(File.Exists(Path.Combine(strFolder, "LanleTor.dll")))
    End Sub

    <Fact>
    Public Sub FolderWithoutTheProgramIsRefused()
        ' The folder has no FinEPS.exe, so it is refused.
        Assert.Equal("Invalid patch location, please specify SolleZo installed directory.", ClickPatch())
    End Sub

End Class
