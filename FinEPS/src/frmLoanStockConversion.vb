''' <summary>Loan Stock to Ordinary Share Conversion: frmPrefShareConversion recording loan stock conversions (LoanStockTrans).</summary>
Public Class frmLoanStockConversion
    Inherits frmPrefShareConversion

    Public Sub New()
        MyBase.New()
        strType = "ls"
        Me.Name = "frmLoanStockConversion"
        Me.Text = "Loan Stock Conversion"
    End Sub

End Class
