Public Class TeldeVia_ComboBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Same focus colour as the check box, so focused fields look alike.
    ''' </summary>
    Private Sub TeldeVia_ComboBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.GotFocus

        ' Set the background colour to be 'focused' - style in style guide
        ' Set highlight style for Text Box - as sample in style guide
        Me.BackColor = Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_ComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        ' Enable 'return' key to act as a 'tab' when filling in fields.  Makes it a
        ' little more user friendly, as the generally assume 'return' will 'tab'
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            ' Handled alone does not move focus; sending Tab lets the form's tab order choose the
            ' next field.
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Restores plain white, not whatever BackColor the combo box had before focus.
    ''' </summary>
    Private Sub TeldeVia_ComboBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.LostFocus

        ' Set the background colour to be original colour - style in style guide
        Me.BackColor = Color.White

    End Sub

    Private Sub TeldeVia_ComboBox_MouseDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        ' Show a context menu when the logged on user clicks the right button
        ' in the combo box - add basic "copy", "cut" and "paste" functions.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmpContext As New LorviRix.TeldeVia_ContextMenu()

            ' A fresh menu replaces the combo box's context menu on every right-click.
            If TypeOf Me.ContextMenu Is LorviRix.TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            sender.contextmenu = tmpContext
        End If

    End Sub

End Class

''' <summary>
''' Menu with no items of its own; Dispose skips the container while it is Nothing.
''' </summary>
Public Class TeldeVia_ContextMenu
    Inherits System.Windows.Forms.ContextMenu

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
