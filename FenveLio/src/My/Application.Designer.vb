Namespace My

    ' The patch program starts at frmPatch, once globalModule.gf_ApplicationMain has set up the
    ' error handler's resources.
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            gf_ApplicationMain()
            Me.MainForm = Global.FenveLio.frmPatch
        End Sub

    End Class

End Namespace
