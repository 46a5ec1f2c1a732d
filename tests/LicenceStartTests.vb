Imports System.IO
Imports FinEPS
Imports LanleTor
Imports SolleZo

''' <summary>
''' FinEPS's start behind the licence check: frmEPSmain reads the licence through LanleTor as a fresh install, the
''' activation wizard it opens on the first start writes the trial record on its No path, and later starts run on it.
''' </summary>
<Collection("FinEPS company")>
Public Class LicenceStartTests
    Implements IDisposable

    Private ReadOnly start As New StartFolder
    Private ReadOnly lstForms As New List(Of Form)
    Private ReadOnly strFinEPS As String

    Public Sub New()
        ' The databases built beside FinEPS.exe (FinEPS/src/bin/<Configuration>/net48): EPSsys.mdb with no company.
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        strFinEPS = Path.Combine(strBin, "..", "..", "..", "..", "FinEPS", "src", "bin", Path.GetFileName(Path.GetDirectoryName(strBin)), "net48")
        File.Copy(Path.Combine(strFinEPS, "EPSsys.mdb"), Path.Combine(start.strFolder, "EPSsys.mdb"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstForms
            frm.Dispose()
        Next
        blnTrialVersion = False
        start.Dispose()
    End Sub

    ''' <summary>A start of FinEPS: its main form shown; returns the activation wizard the start opened, if any.</summary>
    Private Function StartFinEPS() As frmActivation
        start.StartProgram()
        Dim frm As New frmEPSmain
        lstForms.Add(frm)
        Assert.Empty(Messages(Sub()
                                  frm.Show()
                                  Application.DoEvents()
                              End Sub))
        Dim frmWizard As frmActivation = Application.OpenForms.OfType(Of frmActivation).SingleOrDefault()
        If frmWizard IsNot Nothing Then lstForms.Add(frmWizard)
        Return frmWizard
    End Function

    ''' <summary>The first start's wizard, its No path to the end: Finish saves the trial record and asks for a restart.</summary>
    Private Sub FirstStartToTrial()
        Dim frm As frmActivation = StartFinEPS()
        Assert.True(frm.blnFirstTime)
        frm.txtCompany.Text = "Test Co"
        frm.txtPerson.Text = "Tester"
        frm.btnNext.PerformClick()
        frm.rbtnNo.Checked = True
        frm.btnQuestionNext.PerformClick()
        ' The test host is no program that Restart can start again: that refusal is the restart.
        Assert.Throws(Of NotSupportedException)(Sub() frm.btnNotFinish.PerformClick())
        frm.Close()
    End Sub

    <Fact>
    Public Sub TrialStartShowsTheActivateLinkAndRefusesBackUp()
        FirstStartToTrial()

        Assert.Null(StartFinEPS())
        Dim frmMain As frmEPSmain = lstForms.OfType(Of frmEPSmain).Last()
        Assert.True(frmMain.Visible)
        Assert.True(frmMain.lblActivate.Visible)

        ' A company opened as frmSplashLogin leaves it for the admin: its database and the group's rights.
        strApplicationPath = Path.Combine(start.strFolder, "TST.mdb")
        File.Copy(Path.Combine(strFinEPS, "eps2.mdb"), strApplicationPath)
        dtLoginAction.Rows.Clear()
        dtLoginAction.Columns.Clear()
        dtLoginAction.Merge(dtblMain("SELECT formCode, SaveAction, UpdateAction, DeleteAction, ViewAction, UserSetup.UserID " &
                                     "FROM SecuritiesTrans INNER JOIN UserSetup ON SecuritiesTrans.GroupID = UserSetup.GroupID " &
                                     "WHERE SecuritiesTrans.GroupID = ? AND UserSetup.UserID = ?", 1, "admin"))
        Dim frmMenu As frmMDI = FinEPS.My.MyProject.Forms.frmMDI
        Assert.Empty(Messages(Sub()
                                  If Not frmMenu.Visible Then frmMenu.Show()
                                  frmMenu.SystemBackUpToolStripMenuItem1.PerformClick()
                              End Sub))
        Dim frm As frmBackUp = frmMenu.MdiChildren.OfType(Of frmBackUp).Single()
        lstForms.Add(frm)

        Assert.Equal({clsErrorMsg.strClsErrorMsgTrailNotAvailable}, Messages(Sub() frm.btnBackUp.PerformClick()))
        frm.btnCancel.PerformClick()
    End Sub

    <Fact>
    Public Sub ExpiredTrialStartOpensTheWizardInExpiryMode()
        FirstStartToTrial()
        ' The trial record as the wizard wrote it, begun 31 days ago.
        Dim ds As New DataSet
        ds.ReadXml(ExportPath)
        ds.Tables("M_SecurityInformation").Rows(0).Item("ActivationKey") = Format(Today.AddDays(-31), "dd MMM yyyy")
        ds.WriteXml(ExportPath, XmlWriteMode.WriteSchema)

        Dim frm As frmActivation = StartFinEPS()

        Assert.True(frm.blnExpiry)
        Assert.False(lstForms.OfType(Of frmEPSmain).Last().Visible)
        frm.btnCancel.PerformClick()
        Assert.StartsWith("Your trial period for FinEPS has been exceeded.", frm.lblNot.Text)
    End Sub

End Class
