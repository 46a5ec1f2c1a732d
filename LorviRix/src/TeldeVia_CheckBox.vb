Public Class TeldeVia_CheckBox
    Inherits System.Windows.Forms.CheckBox

    Private Sub TeldeVia_CheckBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.GotFocus

        ' Set the background colour to be 'focused' - style in style guide
        ' Set highlight style for Text Box - as sample in style guide
        Me.BackColor = Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_CheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        ' Enable 'return' key to act as a 'tab' when filling in fields.  Makes it a
        ' little more user friendly, as the generally assume 'return' will 'tab'
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            ' Handled alone does not move focus; the sent Tab lets the form choose the next field.
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Transparent lets the parent's background show again once focus leaves.
    ''' </summary>
    Private Sub TeldeVia_CheckBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.LostFocus

        ' Set the background colour to be original colour - style in style guide
        Me.BackColor = Color.Transparent

    End Sub

End Class
