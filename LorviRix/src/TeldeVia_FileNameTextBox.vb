' Provides a WinForms text box whose typing rules depend on the DataType text. "decimal" allows
' digits and one dot, with at most DecimalPoint digits after it; "integer" allows only digits;
' "string" blocks characters that file names cannot contain. Gaining focus tints the background,
' and leaving the box restores white and reformats numeric text with grouping and fixed decimals.
' Enter is turned into Tab, so confirming a value also triggers that reformatting, and a
' right-click replaces the control's context menu with a new TeldeVia_ContextMenu.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32
Public Class TeldeVia_FileNameTextbox
    ''' <summary>
    ''' Compared case-insensitively against "decimal", "integer" and "string"; Nothing or any other
    ''' value turns off both key filtering and leave-time formatting.
    ''' </summary>
    Private strDataType As String
    Private strGotFocusColor As String
    Private strLostFocusColor As String
    Private intLength As Short
    ''' <summary>
    ''' Maximum digits after the dot in decimal mode, used both to block typing and as the precision
    ''' of the "N" format on leave; it starts at 0 until set.
    ''' </summary>
    Private intDecimalPoint As Short

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
    End Sub

    <DefaultValue(CType(Nothing, String))> _
    Public Property DataType() As String
        Get
            Return strDataType
        End Get
        Set(ByVal Value As String)
            strDataType = Value
        End Set
    End Property

    Public Property DecimalPoint() As Short
        Get
            Return intDecimalPoint
        End Get
        Set(ByVal Value As Short)
            intDecimalPoint = Value
        End Set
    End Property

    Private Sub TeldeVia_FileNameTextbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.BackColor = Color.FromArgb(251, 215, 193)
    End Sub

    Private Sub TeldeVia_FileNameTextbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter is swallowed and replaced by a Tab keystroke, moving focus to the next control in
        ' tab order and so running the LostFocus formatting.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Handled rejects the typed character; control characters such as Backspace always
    ''' pass, and nothing is filtered while DataType is Nothing.
    ''' </summary>
    Private Sub TeldeVia_FileNameTextbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'KeyPress of Numeric Text Box
        If Char.IsControl(e.KeyChar) Then
            'do nothing
        Else
            If Not strDataType Is Nothing Then
                If strDataType.ToLower = "decimal" Then

                    ' Once the text holds a dot, as after the "0." prefix below, another dot is
                    ' rejected and the remaining checks are skipped.
                    If e.KeyChar = "." And Text.IndexOf(".") > 0 Then
                        e.Handled = True
                        Exit Sub
                    ElseIf Char.IsDigit(e.KeyChar) = True Or e.KeyChar = "." Then
                        'cannot have no leading "."
                        If e.KeyChar = "." And Text = "" Then
                            e.Handled = True
                            ' A dot typed into empty text becomes "0." and the caret is placed
                            ' after the dot, since assigning Text would otherwise leave the caret
                            ' at the start.
                            Text = "0."
                            Me.SelectionStart = 2
                        End If
                        'If dot exist, only can input N number after dot
                        If Text.IndexOf(".") > 0 Then
                            'if selectionstart behind the dot 
                            If Me.SelectionStart >= Text.IndexOf(".") + 1 Then
                                ' Counts the digits already after the dot: with DecimalPoint 2 and
                                ' text "12.34", 5 - 3 = 2 reaches the limit, so a further digit
                                ' typed behind the dot is rejected, while digits before the dot
                                ' are still accepted.
                                If (Me.TextLength - (Text.IndexOf(".") + 1)) >= intDecimalPoint Then
                                    e.Handled = True
                                End If
                            End If
                        End If

                    Else
                        ' Anything other than digits and the dot, including a minus sign, is
                        ' rejected in decimal mode.
                        e.Handled = True
                    End If
                ElseIf strDataType.ToLower = "integer" And Not Char.IsDigit(e.KeyChar) Then
                    e.Handled = True
                ElseIf strDataType.ToLower = "string" And (Asc(e.KeyChar) = 60 Or Asc(e.KeyChar) = 58 Or _
                       Asc(e.KeyChar) = 63 Or Asc(e.KeyChar) = 34 Or _
                       Asc(e.KeyChar) = 124 Or Asc(e.KeyChar) = 92 Or _
                       Asc(e.KeyChar) = 47 Or Asc(e.KeyChar) = 42 Or _
                       Asc(e.KeyChar) = 62 Or Asc(e.KeyChar) = 46 Or _
                       Asc(e.KeyChar) = 39) And Not Char.IsLetterOrDigit(e.KeyChar) Then
                    'filename cannot contain these characters < > : " | \ / ? * . '
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub TeldeVia_FileNameTextbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Try
            ' Empty text or a missing DataType skips formatting, but the background is still reset
            ' below.
            If Not Text = "" AndAlso Not strDataType Is Nothing Then
                If strDataType.ToLower = "integer" Then
                    ' Formats through Double with grouping and no decimals, so "1234" becomes
                    ' "1,234" under a culture that groups with commas.
                    Text = CDbl(Text).ToString("N0")
                ElseIf strDataType.ToLower = "decimal" Then
                    ' The decimal count comes from DecimalPoint, so with DecimalPoint 2 the text
                    ' "5" becomes "5.00".
                    Text = CDbl(Text).ToString("N" & intDecimalPoint)
                ElseIf strDataType.ToLower = "string" Then
                    Text = Text
                End If
            End If
        Catch ex As Exception
            ' Text that fails to convert is replaced by "0".
            Text = "0"
        End Try
        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Each right-click disposes a previous TeldeVia_ContextMenu and assigns a new instance through
    ''' late-bound access on sender, which here is this control.
    ''' </summary>
    Private Sub TeldeVia_FileNameTextbox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            If TypeOf Me.ContextMenu Is TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            Dim objContextMenu As New TeldeVia_ContextMenu
            sender.contextmenu = objContextMenu
        End If
    End Sub

 
End Class
