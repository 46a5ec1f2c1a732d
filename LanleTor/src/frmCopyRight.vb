''' <summary>
''' The copyright notice of the product, opened by About's Copyright button.
''' </summary>
Public Class frmCopyRight
    Inherits System.Windows.Forms.Form

    Private txtCopyRight As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill}
    Private WithEvents btnOk As New Button With {.Text = "&OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Name = "frmCopyRight"
        Me.Text = "Copyright"
        Me.ClientSize = New Size(420, 160)
        Me.Controls.Add(txtCopyRight)
        ' The button is added after the fill-docked text box, so it takes the bottom edge first
        ' and the text box fills the rest.
        Me.Controls.Add(btnOk)
        txtCopyRight.Text = My.Application.Info.Copyright & vbCrLf & My.Application.Info.CompanyName
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
