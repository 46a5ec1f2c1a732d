''' <summary>
''' Help window whose close button clears the frmShareSplitOrd reference and then closes this form.
''' </summary>
Public Class frmShareSplitOrdHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmShareSplitOrd = Nothing
        Me.Close()
    End Sub
End Class
