Imports System.Reflection

''' <summary>The help windows that the corporate-action screens open from their picture boxes.</summary>
Public Class FinEPSHelpFormTests

    ''' <summary>Clicks the control as the user does.</summary>
    Private Shared Sub Click(ByVal ctl As Control)
        ' A PictureBox has no PerformClick and OnClick is protected, so OnClick is invoked through
        ' reflection.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ShareSplitHelpPicturesKeepOneWindowUntilItsCloseButton()
        ' The split screen is made an MDI child of a plain MDI container.
        Using mdi As New Form With {.IsMdiContainer = True}, frm As New FinEPS.frmShareSplit
            mdi.Show()
            frm.MdiParent = mdi
            Click(frm.Prefpicbox)
            Assert.IsType(Of FinEPS.frmShareSplitPrefHelp)(SolleZo.EPSLibrary.frmShareSplitPref)

            Click(frm.wrpicbox)
            Dim help As FinEPS.frmShareSplitWrHelp = Assert.IsType(Of FinEPS.frmShareSplitWrHelp)(SolleZo.EPSLibrary.frmShareSplitWr)
            Click(frm.wrpicbox)
            ' A second click on the picture reuses the help window that is already open.
            Assert.Same(help, SolleZo.EPSLibrary.frmShareSplitWr)

            Click(help.btnClose)
            ' The close button clears EPSLibrary's field, so the next click makes a new window.
            Assert.Null(SolleZo.EPSLibrary.frmShareSplitWr)
            Click(frm.wrpicbox)
            Assert.NotSame(help, SolleZo.EPSLibrary.frmShareSplitWr)
        End Using
    End Sub

End Class
