''' <summary>
''' Its close button sets frmRightOrd to Nothing, then closes this form.
''' </summary>
Public Class frmRightOrdHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmRightOrd = Nothing
        Me.Close()
    End Sub
End Class
