''' <summary>
''' A Windows Forms text box that filters typed characters by DataType ("decimal", "integer" or
''' "string", case ignored), caps their length with FMergeMaxLength and reformats numbers once
''' validation passes. KeyPress and Validated both read strDataType, intDecimalPoint and
''' intMaxLength, so a changed property takes effect on the next key or the next validation. Focus
''' events switch the back colour. Enter is turned into Tab. A right click gives the box a fresh
''' TeldeVia_ContextMenu.
''' </summary>
Public Class TeldeVia_TextBox
    Inherits System.Windows.Forms.TextBox


#Region "Member Variables"
    '---strGotFocusColor
    'This variable hold the backcolor of the textbox
    '---when it got focus:251,215,193)Secondary Color
    'RGB(206,214,247)Primary Color
    '***strLostFocusColor
    'This variable hold the backcolor of the textbox
    '---when it lost focus. It is always=white (no need
    '   to be used here)
    '---strDataType
    'This variable holds the DataType of the textbox which would
    'only allow valid character.
    'sample, if the textbox is for the integer data-type only, then the 
    '---intLength
    '     it holds the length of the text allowed in the control.
    '--intDecimalPoint
    ' the number of digits after the decimal-point if it is a decimal
    '---------------------------------------------------------------------


    Private strDataType As String
    Private strGotFocusColor As String
    Private strLostFocusColor As String
    Private intLength As Short
    ''' <summary>
    ''' Sets how many fraction digits may be typed and how many digits Validated formats to. At 0,
    ''' any key typed after an existing point is rejected.
    ''' </summary>
    Private intDecimalPoint As Short
    ''' <summary>
    ''' Length cap, default 10. For decimal it counts integer-part digits, for integer the digits of
    ''' the parsed number, and for string the raw text length.
    ''' </summary>
    Private intMaxLength As Integer = 10
    '----------------------------------------------------------------------


#End Region

#Region "Constructors/Deconstructors"
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region


#Region "Properties"
    ''' <summary>
    ''' The field starts as Nothing, so no key is filtered or capped until
    ''' it is set.
    ''' </summary>
    <System.ComponentModel.Category("FMerge_Property")> _
    <System.ComponentModel.DefaultValue(CType(Nothing, String))> _
    Public Property DataType() As String
        Get
            Return strDataType
        End Get
        Set(ByVal Value As String)
            strDataType = Value
        End Set
    End Property


    <System.ComponentModel.Category("FMerge_Property")> _
    Public Property DecimalPoint() As Short
        Get
            Return intDecimalPoint
        End Get
        Set(ByVal Value As Short)
            intDecimalPoint = Value
        End Set
    End Property

    ''' <summary>
    ''' This cap is enforced only in KeyPress, separately from the base MaxLength property.
    ''' </summary>
    <System.ComponentModel.Category("FMerge_Property")> _
    Public Property FMergeMaxLength() As Integer
        Get
            Return intMaxLength
        End Get
        Set(ByVal Value As Integer)
            intMaxLength = Value
        End Set
    End Property

#End Region


#Region "Member Functions"

    Private Sub TeldeVia_TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Highlight colour while the box has focus; LostFocus restores white.
        Me.BackColor = Color.FromArgb(251, 215, 193)
    End Sub

    Private Sub TeldeVia_TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Formats in the current culture, e.g. "1234.5" with DecimalPoint 2 becomes "1,234.50" under
    ''' en-US. Text that CDbl cannot parse becomes "0".
    ''' </summary>
    Private Sub TeldeVia_TextBox_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Validated
        '---Use try catch block to avoid error in the conversion
        Try
            If (Me.Text) <> "" AndAlso Not strDataType Is Nothing Then
                If strDataType.ToLower = "integer" Then
                    Me.Text = CDbl(Me.Text).ToString("N0")
                ElseIf strDataType.ToLower = "decimal" Then
                    Me.Text = CDbl(Me.Text).ToString("N" & intDecimalPoint)
                End If
            End If
        Catch ex As Exception
            Me.Text = "0"
        End Try
    End Sub

    '------Private Sub to validate all key-press until MAX-LENGTH reached.
    Private Sub TeldeVia_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Any conversion failure below rejects the key and leaves the text as it is.
        Try

            ' Backspace skips every check, so deleting still works at the length cap.
            If e.KeyChar <> ChrW(Keys.Back) Then
                If Not strDataType Is Nothing Then
                    If strDataType.ToLower = "decimal" Then
                        ' Other control characters, such as clipboard shortcuts, pass unfiltered.
                        If Char.IsControl(e.KeyChar) Then Return
                        ' Rejects a second point once one already follows at least one character.
                        If e.KeyChar = "." AndAlso Text.IndexOf(".") > 0 Then
                            e.Handled = True
                            Return
                        End If
                        ' A point typed into an empty box is replaced by "0." with the caret after
                        ' it.
                        If e.KeyChar = "." AndAlso Text = "" Then
                            e.Handled = True
                            Me.Text = "0."
                            Me.SelectionStart = 2
                        End If

                        ' Rejects a key typed after the point once the fraction is full, e.g.
                        ' "1.25" with DecimalPoint 2 and the caret at 4: 4 - 2 = 2, and 2 >= 2.
                        ' Keys typed before the point pass this test.
                        If Text.IndexOf(".") > 0 AndAlso _
                            Me.SelectionStart >= Text.IndexOf(".") + 1 AndAlso _
                            Me.TextLength - (Text.IndexOf(".") + 1) >= Me.intDecimalPoint Then
                            e.Handled = True
                        End If


                        If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "." Then
                            If Not Text = "" Then
                                ' CDec normalises the text, so "007" counts as "7". Text it cannot
                                ' parse throws, and the Catch rejects the key.
                                Dim strText As String = CStr(CDec(Me.Text))
                                If Text.Contains(".") Then
                                    Dim strArray() As String
                                    Dim intDecimalCount As Short = 0
                                    strArray = Split((Trim(strText)), ".")

                                    If strArray.Length > 1 Then
                                        intDecimalCount = strArray(1).Length


                                    End If

                                    ' With a point present, the key is rejected only when both the
                                    ' integer part and the fraction are full.
                                    If (strArray(0).Length >= intMaxLength And intDecimalCount >= intDecimalPoint) Then
                                        e.Handled = True
                                        Return
                                    End If

                                Else

                                    ' At the integer cap a point is still accepted. With cap 10,
                                    ' "1234567890" becomes "1234567890." with the caret at the
                                    ' end, and intMaxLength is back at its old value after the +1
                                    ' and -1.
                                    If e.KeyChar = "." And strText.Length >= intMaxLength Then
                                        e.Handled = True
                                        intMaxLength = intMaxLength + 1
                                        Me.Text = Me.Text & "."
                                        Me.SelectionStart = Me.Text.Length
                                        intMaxLength = intMaxLength - 1
                                        Return
                                    ElseIf strText.Length >= intMaxLength Then
                                        e.Handled = True
                                        Return
                                    End If
                                End If
                            End If

                        Else
                            ' Any key other than a digit or a point is rejected.
                            e.Handled = True
                        End If

                        '-------For INTEGER DataType
                    ElseIf strDataType.ToLower = "integer" Then
                        If Char.IsControl(e.KeyChar) Then Return
                        If Not Char.IsDigit(e.KeyChar) Then
                            e.Handled = True
                        End If

                        If Not Text = "" Then
                            ' The cap counts digits of the parsed value, e.g. "0012" counts as 2.
                            Dim strText As String = CStr(CDbl(Me.Text))
                            If strText.Length >= intMaxLength Then
                                e.Handled = True
                            End If
                        End If

                    ElseIf strDataType.ToLower = "string" Then
                        ' Every character is accepted here; only the current length is checked.
                        If Text.Length >= intMaxLength Then e.Handled = True
                    End If
                End If
            End If


        Catch ex As Exception
            e.Handled = True

        End Try
    End Sub

    Private Sub TeldeVia_TextBox_KeyDown(ByVal sender As Object, _
                        ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        '---catches Enter key
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Suppresses Enter and sends Tab, so focus moves to the next control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

#End Region

    Private Sub TeldeVia_TextBox_MouseDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Disposes the previous TeldeVia_ContextMenu before assigning a new one, so repeated
            ' right clicks do not pile up menus. Here sender is this box.
            If TypeOf Me.ContextMenu Is LorviRix.TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            Dim m As New LorviRix.TeldeVia_ContextMenu
            sender.contextmenu = m
        End If
    End Sub

End Class
