''' <summary>Preference Share Redemption: frmPrefShareConversion recording redemptions (PrefRedemption).</summary>
Public Class PrefShareRedemption
    Inherits frmPrefShareConversion

    Public Sub New()
        MyBase.New()
        blnConvert = False
        Me.Name = "PrefShareRedemption"
        Me.Text = "Preference Share Redemption"
    End Sub

End Class
