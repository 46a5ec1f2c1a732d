''' <summary>
''' Form whose close button sets frmShareSplitWr to Nothing, then closes the form.
''' </summary>
Public Class frmShareSplitWrHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmShareSplitWr = Nothing
        Me.Close()
    End Sub

End Class
