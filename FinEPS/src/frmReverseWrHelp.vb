Public Class frmReverseWrHelp

    ''' <summary>
    ''' The form hides its control box, so this button dismisses it.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        'To set the form variable to nothing
        EPSLibrary.frmReverseWr = Nothing
        Me.Close()

    End Sub
End Class
