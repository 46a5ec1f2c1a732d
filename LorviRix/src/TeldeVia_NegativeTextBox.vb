' Implements a WinForms numeric text box that accepts digits, a dot and one minus sign typed at
' the very start. DataType selects "integer" or "decimal" handling. In decimal mode DecimalPoint
' caps the digits after the dot, and FMergeMaxLength caps the length of the number as measured on
' its converted string form. Key filtering works by setting e.Handled in KeyPress, and any
' conversion failure there also rejects the key. On losing focus the text is reformatted with
' grouping and fixed decimals and the focus colour is cleared; Enter is turned into Tab, and a
' right-click swaps in a new context menu.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class TeldeVia_NegativeTextBox
    Private strDataType As String
    Private strGotFocusColor As String
    Private strLostFocusColor As String
    Private intLength As Short
    Private intDecimalPoint As Short
    ''' <summary>
    ''' Length limit for the converted number text, including any minus sign; it is set to 10 in the
    ''' constructor and briefly raised by one while an automatic dot is appended.
    ''' </summary>
    Private intMaxLength As Integer

    Public Sub New()
        MyBase.New()
        intMaxLength = 10
    End Sub

    ''' <summary>
    ''' Category groups these properties under one heading in the designer's property grid.
    ''' </summary>
    <DefaultValue(CType(Nothing, String))> _
    <Category("FMerge_Property")> _
    Public Property DataType() As String
        Get
            Return strDataType
        End Get
        Set(ByVal Value As String)
            strDataType = Value
        End Set
    End Property
    <Category("FMerge_Property")> _
    Public Property DecimalPoint() As Short
        Get
            Return intDecimalPoint
        End Get
        Set(ByVal Value As Short)
            intDecimalPoint = Value
        End Set
    End Property
    <Category("FMerge_Property")> _
    Public Property FMergeMaxLength() As Integer
        Get
            Return intMaxLength
        End Get
        Set(ByVal Value As Integer)
            intMaxLength = Value
        End Set
    End Property

    Private Sub TeldeVia_NegativeTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.BackColor = Color.FromArgb(251, 215, 193)
    End Sub

    Private Sub TeldeVia_NegativeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Try
            If Not Text = "" AndAlso Not strDataType Is Nothing Then
                ' A lone minus is left untouched, since converting it would fail and the catch
                ' would replace it with "0".
                If Not Text = "-" Then
                    If strDataType.ToLower = "integer" Then
                        Text = CDbl(Text).ToString("N0")
                    ElseIf strDataType.ToLower = "decimal" Then
                        Text = CDbl(Text).ToString("N" & intDecimalPoint)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Text that fails to convert, such as pasted letters, is replaced by "0".
            Text = "0"
        End Try
        Me.BackColor = Color.White
    End Sub

    Private Sub TeldeVia_NegativeTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter becomes Tab, as in the file-name box, so leaving by Enter also runs the LostFocus
        ' formatting.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub TeldeVia_NegativeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'KeyPress of Numeric Text Box
        Try
            If Not Char.IsControl(e.KeyChar) Then
                If Not strDataType Is Nothing Then
                    If strDataType.ToLower = "decimal" Then
                        ' A second dot is rejected outright, skipping the length checks below.
                        If e.KeyChar = "." And Text.IndexOf(".") > 0 Then
                            e.Handled = True
                            Exit Sub
                        ElseIf e.KeyChar = "-" Then
                            If Text.IndexOf("-") < 0 Then
                                If Me.SelectionStart > 0 Then
                                    e.Handled = True
                                End If
                            Else
                                e.Handled = True
                            End If
                            Exit Sub
                        ElseIf e.KeyChar = "." And Text = "" Then
                            e.Handled = True
                            Text = "0."
                            Me.SelectionStart = 2
                        End If
                        'If dot exist, only can input N number after dot
                        If Text.IndexOf(".") > 0 Then
                            'if selectionstart behind the dot 
                            If Me.SelectionStart >= Text.IndexOf(".") + 1 Then
                                ' Blocks more than DecimalPoint digits after the dot: with
                                ' DecimalPoint 2 and "-1.25", 5 - 3 = 2, so a further digit behind
                                ' the dot is rejected; because e.Handled is only set here, the
                                ' checks below still run.
                                If (Me.TextLength - (Text.IndexOf(".") + 1)) >= intDecimalPoint Then
                                    e.Handled = True
                                End If
                            End If
                        End If

                        If Char.IsDigit(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
                            If Not Text = "" Then
                                ' Text of just "-" or "-." cannot be converted and is skipped;
                                ' otherwise the length is measured on the Decimal's string form,
                                ' not on the raw text.
                                If Not Text = "-" AndAlso Not Text = "-." Then
                                    Dim strText As String = CStr(CDec(Text))
                                    'limit number text input, max length of N text
                                    If Text.Contains(".") Then
                                        Dim arrText() As String = Split(Trim(strText), ".")
                                        Dim intDecPlace As Short = 0
                                        'decimal place
                                        If arrText.Length > 1 Then
                                            intDecPlace = arrText(1).Length
                                        End If
                                        'compare text max length and decimal place
                                        'if already reach its value before dot and decimal place, disregard the input
                                        If arrText(0).Length >= intMaxLength And intDecPlace >= intDecimalPoint Then
                                            e.Handled = True
                                            Exit Sub
                                        End If
                                    Else
                                        ' When a whole number already fills the limit, a typed dot
                                        ' is not inserted at the caret; a dot is appended to the
                                        ' end and the caret moved after it, so decimals can
                                        ' follow.
                                        If e.KeyChar = "." And strText.Length >= intMaxLength Then
                                            'auto add a dot if no dot
                                            e.Handled = True
                                            'increase length by 1 to ensure can accept the auto generated dot must count in length
                                            intMaxLength = intMaxLength + 1
                                            Text = Text & "."
                                            Me.SelectionStart = Text.Length
                                            intMaxLength = intMaxLength - 1
                                            Exit Sub
                                        End If

                                        ' Without a dot, a number at the limit accepts no more
                                        ' digits: with FMergeMaxLength 10, both "1234567890" and
                                        ' "-123456789" measure 10 characters, so the minus counts
                                        ' toward the limit.
                                        If strText.Length >= intMaxLength Then
                                            e.Handled = True
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Any character other than a digit, dot or minus is rejected in
                            ' decimal mode.
                            e.Handled = True
                        End If

                    ElseIf strDataType.ToLower = "integer" Then
                        ' Integer mode applies the same leading-minus rule as decimal mode.
                        If e.KeyChar = "-" Then
                            If Text.IndexOf("-") < 0 Then
                                If Me.SelectionStart > 0 Then
                                    e.Handled = True
                                End If
                            Else
                                e.Handled = True
                            End If
                            Exit Sub
                        Else
                            If Not Text = "" Then
                                If Not Text = "-" Then
                                    ' Length is measured on the Double's string form; reaching
                                    ' FMergeMaxLength rejects the key, and the digit test below
                                    ' still runs for the same key.
                                    Dim strText As String = CStr(CDbl(Text))
                                    If strText.Length >= intMaxLength Then
                                        e.Handled = True
                                    End If
                                End If
                            End If
                            ' Only digits get past here; a dot or letter is rejected even when the
                            ' length has room.
                            If Not Char.IsDigit(e.KeyChar) Then
                                e.Handled = True
                                Exit Sub
                            End If
                        End If
                    End If

                End If


            End If
        Catch ex As Exception
            ' Any conversion that fails while typing rejects the key and leaves the text as it is.
            e.Handled = True
        End Try
    End Sub

    ''' <summary>
    ''' A right-click replaces a previous TeldeVia_ContextMenu with a new instance, as in the
    ''' file-name box.
    ''' </summary>
    Private Sub TeldeVia_NegativeTextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            If TypeOf Me.ContextMenu Is TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            Dim objContextMenu As New TeldeVia_ContextMenu
            sender.contextmenu = objContextMenu
        End If
    End Sub

End Class
