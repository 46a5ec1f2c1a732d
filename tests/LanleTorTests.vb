Imports System.IO
Imports LanleTor

''' <summary>
''' The licence jobs of LanleTor, driven through its own forms under Xvfb. Each test is a fresh install:
''' the shipped FMerge_Info.lic and LanleTor.lic copied into a temp folder that the program is started from.
''' </summary>
Public Class LanleTorTests
    Implements IDisposable

    ''' <summary>
    ''' This key is typed into each of the four key boxes, and both wrong-key tests expect it to be
    ''' refused with strErrInvalid.
    ''' </summary>
    Private Const WrongKey As String = "AAAAAAAA"
    Private ReadOnly start As New StartFolder
    ''' <summary>
    ''' Every form opened through Shown is collected here. Dispose releases these forms first, then
    ''' the start folder.
    ''' </summary>
    Private ReadOnly lstForms As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In lstForms
            frm.Dispose()
        Next
        start.Dispose()
    End Sub

    ''' <summary>
    ''' Registers the form for disposal before showing it, and returns the same form so it can be
    ''' created inline.
    ''' </summary>
    Private Function Shown(Of T As Form)(ByVal frm As T) As T
        lstForms.Add(frm)
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub FirstStartIsFirstUseAndTheWizardsNoPathStartsATrial()
        Dim strResult() As String = Nothing
        ' The first read on a fresh install returns four strings and raises no message. "First" is
        ' in the third entry and the edition is in the fourth.
        Assert.Empty(Messages(Sub() strResult = New clsSecurity().gf_LoadSecurity()))
        Assert.Equal({"False", "", "First", "Standard"}, strResult)

        ' The trial is started and the program restarted. The next read has an empty third entry,
        ' the trial flag is set, and the registered user and unique key are filled in.
        start.StartTrial()
        start.StartProgram()

        strResult = New clsSecurity().gf_LoadSecurity()
        Assert.Equal({"False", "", "", "Standard"}, strResult)
        Assert.True(myLicenseStructure.TrialVersion)
        Assert.Equal("Tester", myLicenseStructure.RegisterUser)
        Assert.Equal(New clsSecurity().gf_LoadUniqueKey(), myLicenseStructure.RegisterUnique)
    End Sub

    <Fact>
    Public Sub TrialOlderThan30DaysHasExpired()
        Call New clsSecurity().gf_LoadSecurity()
        start.StartTrial()
        Dim ds As New DataSet
        ds.ReadXml(ExportPath)
        ' The ActivationKey field of the exported record is set back 31 days. The next read's
        ' second entry is that start plus 30 days, which is yesterday.
        Dim dteStart As Date = Today.AddDays(-31)
        ds.Tables("M_SecurityInformation").Rows(0).Item("ActivationKey") = Format(dteStart, "dd MMM yyyy")
        ds.WriteXml(ExportPath, XmlWriteMode.WriteSchema)
        start.StartProgram()

        Assert.Equal({"False", Format(dteStart.AddDays(30), "dd MMM yyyy"), "", "Standard"}, New clsSecurity().gf_LoadSecurity())
    End Sub

    <Fact>
    Public Sub WebPathIsRefusedByTheLicenceServer()
        Try
            ' The server may already be listening on its default prefix. The filtered Catch lets
            ' the test use that server rather than fail.
            LicenceServer.LicenceServer.Start(LicenceServer.LicenceServer.DefaultPrefix)
        Catch ex As Exception When TypeOf ex Is Net.HttpListenerException OrElse TypeOf ex Is Net.Sockets.SocketException
            ' Already listening there (started by the README's command).
        End Try
        Call New clsSecurity().gf_LoadSecurity()
        Dim frm As frmActivation = start.WizardAtQuestion()
        frm.txtSeries.Text = "FEPS12345"
        frm.rbtnWeb.Checked = True

        ' Next on the web path asks the server and gets a single message starting with INVALID for
        ' this series. The web step stays disabled and no key is filled in.
        Dim lstText As List(Of String) = Messages(Sub() frm.btnQuestionNext.PerformClick())

        Assert.StartsWith("INVALID: Series ID FEPS12345", Assert.Single(lstText))
        Assert.False(frm.btnWebNext.Enabled)
        Assert.Equal("", frm.txtKey1.Text)
    End Sub

    <Fact>
    Public Sub TelephonePathRefusesAWrongKey()
        Call New clsSecurity().gf_LoadSecurity()
        Dim frm As frmActivation = start.WizardAtQuestion()
        frm.txtSeries.Text = "FEPS12345"
        frm.rbtnYes.Checked = True
        frm.btnQuestionNext.PerformClick()
        Assert.True(frm.gboActivate.Visible)
        For Each txt As TextBox In {frm.txtKey1, frm.txtKey2, frm.txtKey3, frm.txtKey4}
            txt.Text = WrongKey
        Next

        ' The wrong key gives one message and the Yes group stays hidden. After a restart the
        ' third entry still reads "First".
        Assert.Equal({strErrInvalid}, Messages(Sub() frm.btnActivateNext.PerformClick()))
        Assert.False(frm.gboYes.Visible)
        start.StartProgram()
        Assert.Equal("First", New clsSecurity().gf_LoadSecurity()(2))
    End Sub

    <Fact>
    Public Sub AboutShowsATrialAsEvaluationCopyAndOpensLicenceAndCopyright()
        Call New clsSecurity().gf_LoadSecurity()
        start.StartTrial()
        start.StartProgram()
        Call New clsSecurity().gf_LoadSecurity()
        Dim mdi As Form = Shown(New Form With {.IsMdiContainer = True})

        ' pf_LoadAbout opens frmAbout as an MDI child of the given container. Each button opens
        ' exactly one further child.
        Call New clsSecurity().pf_LoadAbout(mdi)

        Dim frm As frmAbout = mdi.MdiChildren.OfType(Of frmAbout).Single()
        Assert.Equal("FinEPS Standard Edition", frm.lblProductDetail.Text)
        Assert.Equal(strEPSVer, frm.lblVersionDetail.Text)
        Assert.Contains("EVALUATION DEMO COPY", frm.txtDetail.Text)
        Assert.True(frm.lblActivate.Visible)
        frm.btnLicense.PerformClick()
        frm.btnCopyRight.PerformClick()
        Assert.Single(mdi.MdiChildren.OfType(Of frmLicence))
        Assert.Single(mdi.MdiChildren.OfType(Of frmCopyRight))
    End Sub

    <Fact>
    Public Sub UpgradeRefusesAWrongKey()
        Call New clsSecurity().gf_LoadSecurity()
        Dim mdi As Form = Shown(New Form With {.IsMdiContainer = True})
        Dim frm As frmUpgrade = Shown(New frmUpgrade With {.MdiParent = mdi, .objMdiParent = mdi})
        frm.txtSeriesID.Text = "FEPS12345"
        frm.rbtnYes.Checked = True
        frm.btnNext.PerformClick()
        Assert.True(frm.gbData.Visible)
        For Each txt As TextBox In {frm.txtKey1, frm.txtKey2, frm.txtKey3, frm.txtKey4}
            txt.Text = WrongKey
        Next

        ' The wrong key is refused as it is in the activation wizard. After a restart the fourth
        ' entry, the edition, is still Standard.
        Assert.Equal({strErrInvalid}, Messages(Sub() frm.btnUpgrade.PerformClick()))
        Assert.False(frm.gbFinish.Visible)
        start.StartProgram()
        Assert.Equal("Standard", New clsSecurity().gf_LoadSecurity()(3))
    End Sub

End Class
