''' <summary>
''' Closing this window first sets EPSLibrary.frmRightWr to Nothing.
''' </summary>
Public Class frmRightWrHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EPSLibrary.frmRightWr = Nothing
        Me.Close()
    End Sub
End Class
