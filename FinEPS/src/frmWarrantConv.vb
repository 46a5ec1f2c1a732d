''' <summary>
''' Exercise of Warrant: the Exercise of Option screen on the warrant's types, issues of
''' TypeOfShareID 16 exercised as OptionTrans rows of TypeOfShareID 14, under the right WrConvert.
''' </summary>
Public Class frmWarrantConv
    Inherits frmOptionConv

    Public Sub New()
        MyBase.New(True, 16, 14, "Warrant", "WrConvert")
        Me.Name = "frmWarrantConv"
        Me.Text = "Warrant Conversion"
    End Sub

End Class
