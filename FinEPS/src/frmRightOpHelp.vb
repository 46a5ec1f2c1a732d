''' <summary>
''' Its close button sets frmRightOp to Nothing, then closes this form.
''' </summary>
Public Class frmRightOpHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmRightOp = Nothing
        Me.Close()
    End Sub

End Class
