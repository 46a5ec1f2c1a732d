Imports System.IO
Imports System.Runtime.InteropServices
Imports LanleTor
Imports FinEPS

''' <summary>
''' A fresh install for the licence tests: the shipped FMerge_Info.lic and LanleTor.lic copied into a temp folder that
''' the program is started from.
''' </summary>
Friend Class StartFolder
    Implements IDisposable

    ' Under dotnet test the process is vstest's host, started from the SDK's folder, while LanleTor opens
    ' its files beside the program (Application.StartupPath, i.e. the folder of argv[0] under Mono).
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
    End Function

    Friend ReadOnly strFolder As String = Path.Combine(Path.GetTempPath(), "StartFolder-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly strArgs() As String = Environment.GetCommandLineArgs()

    Friend Sub New()
        Directory.CreateDirectory(strFolder)
        For Each strFile As String In {"LanleTor.lic", "FMerge_Info.lic"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), Path.Combine(strFolder, strFile))
        Next
        mono_runtime_set_main_args(1, {Path.Combine(strFolder, "FinEPS.exe")})
        StartProgram()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fs.Dispose()
        cInfo.Dispose()
        mono_runtime_set_main_args(strArgs.Length, strArgs)
        Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>What a new start of the program does: clsSecurityModule's fields as its initializers set them.</summary>
    Friend Sub StartProgram()
        fs.Dispose()
        cInfo.Dispose()
        ExportPath = Application.StartupPath & "\LanleTor.lic"
        sProductInfo = Application.StartupPath & "\FMerge_Info.lic"
        fs = New FileStream(ExportPath, FileMode.Open)
        cInfo = New FileStream(sProductInfo, FileMode.Open)
        strUniqueKey = Nothing
        strActivationKey = Nothing
        dtblSecurity = Nothing
        myLicenseStructure = New LicenseStructure
        myApplicationProfile = New ApplicationProfile
        SolleZo.EPSLibrary.strOriginalEPS2ApplicationPath = Application.StartupPath & "\eps2.mdb"
    End Sub

    ''' <summary>
    ''' The first start's activation wizard through its No path, which saves a trial record and asks for a restart
    ''' (refused by the test host), then the next start.
    ''' </summary>
    Friend Sub StartTrial()
        StartProgram()
        Call New clsSecurity().gf_LoadSecurity()
        Dim frmWizard As New frmActivation With {.blnFirstTime = True}
        frmWizard.Show()
        frmWizard.txtCompany.Text = "Test Co"
        frmWizard.txtPerson.Text = "Tester"
        frmWizard.btnNext.PerformClick()
        frmWizard.rbtnNo.Checked = True
        frmWizard.btnQuestionNext.PerformClick()
        Assert.Throws(Of NotSupportedException)(Sub() frmWizard.btnNotFinish.PerformClick())
        frmWizard.Dispose()
        StartProgram()
    End Sub

End Class

Friend Module MessageBoxes

    ''' <summary>
    ''' Runs the action and returns the text of each message box it opened (Mono's MessageBoxForm), closing each one or
    ''' answering it with the given button.
    ''' </summary>
    Friend Function Messages(ByVal act As Action, Optional ByVal answer As DialogResult = DialogResult.None) As List(Of String)
        Dim lstText As New List(Of String)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             lstText.Add(CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                             If answer = DialogResult.None Then frm.Close() Else frm.DialogResult = answer
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return lstText
    End Function

End Module

''' <summary>A company's securities as the program's own code saves them.</summary>
Friend Module Securities

    ''' <summary>
    ''' 1,000 issued on 1 Jan 2024 as the issue screens save them: one exercise period up to the
    ''' expiry on 31 Dec 2026, 2 of them for 3 ordinary shares at an exercise price of 1.50.
    ''' </summary>
    Friend Function Issued(ByVal intSubID As Integer, ByVal intType As Short, ByVal intMainID As Short) As Integer
        Dim htbl As New Hashtable
        For Each kv In New Dictionary(Of String, String) From {{"dtpFrom1", "01 Jan 2024"}, {"dtpTo1", "31 Dec 2026"}, {"txtPrice1", "1.50"}, {"txtNoPS1", "2"}, {"txtNoOS1", "3"}}
            htbl.Add(kv.Key, New TextBox With {.Text = kv.Value})
        Next
        Assert.True(New clsIssueOptionWarrant().optionWarrantSaveRecord("01 Jan 2024", intSubID, intType, "1000", "31 Dec 2026", 1, htbl, intMainID))
        Return CInt(dtblMain("SELECT Max(ID) FROM Options").Rows(0)(0))
    End Function

End Module
