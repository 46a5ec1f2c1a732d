''' <summary>
''' Help window whose close button sets frmBonusWr to Nothing, then closes itself.
''' </summary>
Public Class frmBonusIssueWRHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmBonusWr = Nothing
        Me.Close()
    End Sub

End Class
