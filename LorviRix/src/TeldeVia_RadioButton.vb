' Radio button that turns peach while focused and goes back to Transparent on losing focus. Enter
' moves focus onward.
Imports System.Windows.Forms

Public Class TeldeVia_RadioButton
    Inherits System.Windows.Forms.RadioButton

    Private Sub TeldeVia_RadioButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        Me.BackColor = System.Drawing.Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_RadioButton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Handled stops Enter's normal processing, and the queued Tab moves focus to the next
            ' control in tab order.
            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")

        End If

    End Sub

    Private Sub TeldeVia_RadioButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

        Me.BackColor = System.Drawing.Color.Transparent

    End Sub

End Class
