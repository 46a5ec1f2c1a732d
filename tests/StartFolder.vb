Imports System.IO
Imports System.Runtime.InteropServices
Imports LanleTor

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
    Private ReadOnly lstWizards As New List(Of Form)

    Friend Sub New()
        Directory.CreateDirectory(strFolder)
        For Each strFile As String In {"LanleTor.lic", "FMerge_Info.lic"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), Path.Combine(strFolder, strFile))
        Next
        mono_runtime_set_main_args(1, {Path.Combine(strFolder, "FinEPS.exe")})
        StartProgram()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstWizards
            frm.Dispose()
        Next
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
    End Sub

    ''' <summary>The wizard as frmEPSmain opens it on a first start, moved on to its question page.</summary>
    Friend Function WizardAtQuestion() As frmActivation
        Dim frm As New frmActivation With {.blnFirstTime = True}
        lstWizards.Add(frm)
        frm.Show()
        frm.txtCompany.Text = "Test Co"
        frm.txtPerson.Text = "Tester"
        frm.btnNext.PerformClick()
        Return frm
    End Function

    ''' <summary>After a first start, the wizard's No path to its end: Finish saves the trial record and asks for a restart.</summary>
    Friend Sub StartTrial()
        Dim frm As frmActivation = WizardAtQuestion()
        frm.rbtnNo.Checked = True
        frm.btnQuestionNext.PerformClick()
        Assert.True(frm.gboNot.Visible)
        ' The test host is no program that Restart can start again: that refusal is the restart.
        Assert.Throws(Of NotSupportedException)(Sub() frm.btnNotFinish.PerformClick())
    End Sub

End Class

Friend Module MessageBoxes

    ''' <summary>
    ''' Runs the action and returns the text of each message box it opened (Mono's MessageBoxForm), answering No to the
    ''' question strNo, and Yes, or else OK, to each other.
    ''' </summary>
    Friend Function Messages(ByVal act As Action, Optional ByVal strNo As String = Nothing) As List(Of String)
        Dim lstText As New List(Of String)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             Dim strText As String = CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
                                             lstText.Add(strText)
                                             Dim btnAnswer As Button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(btn) {If(strText = strNo, "No", "Yes"), "OK"}.Contains(btn.Text.Replace("&", "")))
                                             If btnAnswer IsNot Nothing Then btnAnswer.PerformClick() Else frm.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return lstText
    End Function

End Module
