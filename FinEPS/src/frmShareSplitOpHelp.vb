''' <summary>
''' Help window whose close button clears the frmShareSplitOp reference and then closes this form.
''' </summary>
Public Class frmShareSplitOpHelp
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmShareSplitOp = Nothing
        Me.Close()
    End Sub
End Class
