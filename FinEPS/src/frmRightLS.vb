''' <summary>
''' The close button clears EPSLibrary.frmRightIssueLS, then closes this form.
''' </summary>
Public Class frmRightLS

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EPSLibrary.frmRightIssueLS = Nothing
        Me.Close()

    End Sub
End Class
