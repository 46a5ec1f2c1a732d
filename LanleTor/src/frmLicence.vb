''' <summary>
''' The licence of this copy, opened by About's License button: the edition, the registered user
''' and the product number, or the evaluation terms for a trial.
''' </summary>
Public Class frmLicence
    Inherits System.Windows.Forms.Form

    Private txtLicence As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
    Private WithEvents btnOk As New Button With {.Text = "&OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Name = "frmLicence"
        Me.Text = "License"
        Me.ClientSize = New Size(420, 260)
        Me.Controls.Add(txtLicence)
        Me.Controls.Add(btnOk)
        txtLicence.Text = "FinEPS " & myApplicationProfile.ApplicationEdition & " Edition" & vbCrLf & _
            "License to : " & myLicenseStructure.RegisterUser & vbCrLf & _
            If(myLicenseStructure.TrialVersion, "EVALUATION DEMO COPY: this copy may be used for evaluation only, for 30 days from its first use.", _
               "Product Number : " & myLicenseStructure.ActivationKey & " - " & myLicenseStructure.RegisterUnique)
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
