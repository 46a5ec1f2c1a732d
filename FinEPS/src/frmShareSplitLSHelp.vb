''' <summary>
''' The preference share help of the same action, with the loan stock picture.
''' </summary>
Public Class frmShareSplitLSHelp
    Inherits frmShareSplitPrefHelp

    Public Sub New()
        Me.pbDetail.Image = My.Resources.Resources.SP_LS
        Me.Name = "frmShareSplitLSHelp"
        Me.Text = "Loan Stock Help"
    End Sub

    Protected Overrides Sub ClearSlot()
        EPSLibrary.frmShareSplitLS = Nothing
    End Sub

End Class
