''' <summary>
''' Close empties EPSLibrary.frmBonusOrd, then closes this help form.
''' </summary>
Public Class frmBonusIssueOrdHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EPSLibrary.frmBonusOrd = Nothing
        Me.Close()
    End Sub

End Class
