''' <summary>
''' Styling, read-only mode and full-row selection are set in InitializeComponent.
''' </summary>
Public Class TeldeVia_DataGridView

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
