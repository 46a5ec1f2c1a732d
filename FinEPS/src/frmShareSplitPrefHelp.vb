''' <summary>
''' Close runs the overridable ClearSlot, emptying EPSLibrary.frmShareSplitPref (frmShareSplitLS in
''' frmShareSplitLSHelp), then closes the form.
''' </summary>
Public Class frmShareSplitPrefHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ClearSlot()
        Me.Close()
    End Sub

    Protected Overridable Sub ClearSlot()
        EPSLibrary.frmShareSplitPref = Nothing
    End Sub

End Class
