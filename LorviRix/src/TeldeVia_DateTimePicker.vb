Imports System.Windows.Forms

''' <summary>
''' Date picker showing "dd MMM yyyy", a custom format set in InitializeComponent.
''' </summary>
Public Class TeldeVia_DateTimePicker
    Inherits DateTimePicker

    Private _BackColor As Color = System.Drawing.SystemColors.Window
    ''' <summary>
    ''' Get returns the stored field, not the base control's value.
    ''' </summary>
    Public Overrides Property BackColor() As Color
        Get
            BackColor = _BackColor
        End Get
        Set(ByVal value As Color)
            _BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' The screens set Text to a date in whatever format it comes, as the Windows picker takes it;
    ''' Mono's picker parses only its own custom format, so the text is read as a date here.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            If value = "" Then
                MyBase.Text = value
            Else
                Me.Value = CDate(value)
            End If
        End Set
    End Property

    Private Sub TeldeVia_DateTimePicker_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        Me.BackColor = System.Drawing.Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_DateTimePicker_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then

            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")

        End If

    End Sub

    Private Sub TeldeVia_DateTimePicker_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

        Me.BackColor = System.Drawing.Color.White

    End Sub

    Private Sub TeldeVia_DateTimePicker_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Validated

        ' Hiding and showing again makes the control redraw after each successful validation.
        Me.Visible = False
        Me.Visible = True

    End Sub

End Class
