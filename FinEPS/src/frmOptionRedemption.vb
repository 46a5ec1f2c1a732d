''' <summary>
''' Option Lapse: frmOptionConv recording lapses, issues of TypeOfShareID 15 lapsing as
''' OptionRedemption rows of TypeOfShareID 20, under the right OpRedemp.
''' </summary>
Public Class frmOptionRedemption
    Inherits frmOptionConv

    Public Sub New()
        MyBase.New(False, 15, 20, "Option", "OpRedemp")
        Me.Name = "frmOptionRedemption"
        Me.Text = "Option Lapse"
    End Sub

End Class
