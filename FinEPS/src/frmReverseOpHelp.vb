''' <summary>
''' Its Close button clears the shared EPSLibrary.frmReverseOp reference to Nothing, then closes
''' this help window.
''' </summary>
Public Class frmReverseOpHelp
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '
        ' close
        '
        EPSLibrary.frmReverseOp = Nothing
        Me.Close()

    End Sub
End Class
