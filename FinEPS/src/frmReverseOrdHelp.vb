''' <summary>
''' Its Close button clears the shared EPSLibrary.frmReverseOrd reference to Nothing, then closes
''' this help window.
''' </summary>
Public Class frmReverseOrdHelp
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '
        ' close
        '
        EPSLibrary.frmReverseOrd = Nothing
        Me.Close()

    End Sub
End Class
