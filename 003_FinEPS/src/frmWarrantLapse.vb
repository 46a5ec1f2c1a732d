''' <summary>
''' Warrant Lapse: the Option Lapse screen on the warrant's types, issues of TypeOfShareID 16
''' lapsing as OptionRedemption rows of TypeOfShareID 21, under the right WrLapse.
''' </summary>
Public Class frmWarrantLapse
    Inherits frmOptionRedemption

    Public Sub New()
        MyBase.New(16, 21, "Warrant", "WrLapse")
        Me.Name = "frmWarrantLapse"
        Me.Text = "Warrant Lapse"
        lblDGVMain.Text = "Warrant Issued"
        tcbDetail.Text = "Warrant Lapse Data Entry"
        lblNoOption.Text = "No. of Warrant"
    End Sub

End Class
