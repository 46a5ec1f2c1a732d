''' <summary>
''' A Windows Forms button whose constructor runs InitializeComponent on creation.
''' </summary>
Public Class TeldeVia_Button
    Inherits System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
