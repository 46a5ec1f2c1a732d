Namespace My

    ' The program starts at SolleZo.frmEPSmain (its default instance, which the other forms show
    ' again and close); it ends when that form closes.
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FinEPS.My.MyProject.Forms.frmEPSmain
        End Sub

    End Class

End Namespace
