''' <summary>Loan Stock Redemption: frmPrefShareConversion recording loan stock redemptions (LoanStockRedemption).</summary>
Public Class LoanStockRedemption
    Inherits frmPrefShareConversion

    Public Sub New()
        MyBase.New()
        strType = "ls"
        blnConvert = False
        Me.Name = "LoanStockRedemption"
        Me.Text = "Loan Stock Redemption"
    End Sub

End Class
