''' <summary>
''' The preference share help of the same action, with the loan stock picture.
''' </summary>
Public Class frmReverseLSHelp
    Inherits frmReversePrefHelp

    Public Sub New()
        Me.pbDetail.Image = My.Resources.Resources.RSS_LS
        Me.Name = "frmReverseLSHelp"
        Me.Text = "Loan Stock Help"
    End Sub

    Protected Overrides Sub ClearSlot()
        EPSLibrary.frmReverseLS = Nothing
    End Sub

End Class
