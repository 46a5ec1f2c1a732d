''' <summary>
''' Warrant Lapse: frmOptionConv recording lapses on the warrant's types, issues of TypeOfShareID 16
''' lapsing as OptionRedemption rows of TypeOfShareID 21, under the right WrLapse.
''' </summary>
Public Class frmWarrantLapse
    Inherits frmOptionConv

    Public Sub New()
        MyBase.New(False, 16, 21, "Warrant", "WrLapse")
        Me.Name = "frmWarrantLapse"
        Me.Text = "Warrant Lapse"
    End Sub

End Class
