''' <summary>
''' The preference share help of the same action, with the loan stock picture.
''' </summary>
Public Class frmBonusIssueLSHelp
    Inherits frmBonusIssuePrefHelp

    Public Sub New()
        Me.pbDetail.Image = My.Resources.Resources.BI_LS
        Me.Name = "frmBonusIssueLSHelp"
        Me.Text = "Loan Stock Help"
    End Sub

    Protected Overrides Sub ClearSlot()
        EPSLibrary.frmBonusLS = Nothing
    End Sub

End Class
