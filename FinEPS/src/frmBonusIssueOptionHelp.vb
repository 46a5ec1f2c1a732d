''' <summary>
''' Closing this form through its close button first clears the shared EPSLibrary.frmBonusOp
''' reference.
''' </summary>
Public Class frmBonusIssueOptionHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EPSLibrary.frmBonusOp = Nothing
        Me.Close()
    End Sub
End Class
