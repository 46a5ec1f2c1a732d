''' <summary>
''' Shows the About dialog and fills its labels from the application profile, the version string and
''' the license record when it loads. Trial licences show an activation link; full licences show the
''' activation key and unique value, plus an upgrade link for the standard edition. The other
''' buttons and links open their forms as children of this dialog's MDI parent. The activation link
''' instead shows frmActivation on its own and hides the MDI parent. The field frm must be assigned
''' before the activation or upgrade links are used, since both read it.
''' </summary>
Public Class frmAbout
    ''' <summary>
    ''' Declared without a type, so it is Object and its members are looked up at run time.
    ''' </summary>
    Public frm
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' Populate frmAbout dialog controls with latest data
        '
        Dim strProductName As String = "FinEPS " & myApplicationProfile.ApplicationEdition & " Edition"
        Me.lblProductDetail.Text = strProductName
        Me.lblVersionDetail.Text = strEPSVer
        Me.lblCopyrightDetail.Text = My.Application.Info.Copyright
        Me.lblCompanyDetail.Text = My.Application.Info.CompanyName
        Me.txtDetail.Text = "License to : " & myLicenseStructure.RegisterUser & vbCrLf
        If myLicenseStructure.TrialVersion = True Then
            Me.txtDetail.Text = Me.txtDetail.Text & "Your Product Number : " & "EVALUATION DEMO COPY"
            Me.lblActivate.Visible = True
        Else
            Me.txtDetail.Text = Me.txtDetail.Text & "Your Product Number : " & myLicenseStructure.ActivationKey & " - " & myLicenseStructure.RegisterUnique
            Me.lblActivate.Visible = False
            ' Lowercasing makes the match case-insensitive, so "Standard" also shows the upgrade
            ' link.
            If myApplicationProfile.ApplicationEdition.ToLower = "standard" Then
                Me.lblUpgrade.Visible = True
            End If
        End If
    End Sub
    '-----------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
    '-----------------------------------------------------------------------------
    ' Call activatioin from About Form
    '-----------------------------------------------------------------------------
    Private Sub lblActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblActivate.Click
        ' The flag is set on frm before LoadActivate hides the MDI parent.
        frm.blnShowCloseApplicationMsg = True
        LoadActivate()
    End Sub

    Private Function LoadActivate() As Boolean
        Dim frmAbout As New frmActivation
        frmAbout.Show()
        Me.MdiParent.Hide()
    End Function
    Private Sub lblUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpgrade.Click
        loadUpgrade()
    End Sub
    Private Sub loadUpgrade()
        With New frmUpgrade
            .MdiParent = Me.MdiParent
            ' The upgrade form receives the same frm object this dialog holds.
            .objMdiParent = frm
            .Show()
        End With
    End Sub
    Private Sub btnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicense.Click
        With New frmLicence
            .MdiParent = Me.MdiParent
            .Show()
        End With
    End Sub

    Private Sub btnCopyRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyRight.Click
        With New frmCopyRight
            .MdiParent = Me.MdiParent
            .Show()
        End With
    End Sub
End Class
