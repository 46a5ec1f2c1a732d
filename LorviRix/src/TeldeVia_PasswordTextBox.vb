''' <summary>
''' Text box that filters typed keys by DataType, highlights on focus, treats Enter as Tab and
''' formats numbers when focus is lost.
''' </summary>
Public Class TeldeVia_PasswordTextBox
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
    Private intDecimalPoint As Short
    '----------------------------------------------------------------------


#End Region

#Region "Properties"

    ''' <summary>
    ''' The field starts as Nothing, which lets every key
    ''' through. Case is ignored, and values other than decimal, integer or string filter nothing.
    ''' </summary>
    <System.ComponentModel.DefaultValue(CType(Nothing, String))> _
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
#End Region

#Region "Member Functions"

    Private Sub TeldeVia_PasswordTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.BackColor = Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_PasswordTextBox_KeyDown(ByVal sender As Object, _
                                    ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        '---catches Enter key
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter becomes Tab, so focus moves to the next control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub TeldeVia_PasswordTextBox_KeyPress(ByVal sender As Object, _
           ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress

        '---catches Backspace key
        If e.KeyChar <> ChrW(Keys.Back) Then
            '----------------------------------------------------------------------------------
            '------for DECIMAL DataType
            '-----if DataType is specified as "DECIMAL", then only accept valid numeric values

            If Not strDataType Is Nothing Then
                If strDataType.ToLower = "decimal" Then
                    ' Once a point sits after the first character, any further point is dropped.
                    If e.KeyChar = "." AndAlso Text.IndexOf(".") > 0 Then
                        e.Handled = True
                        Return
                    End If

                    If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "." Then
                        '-----sets the DecimalPoint only once
                        If e.KeyChar = "." AndAlso Text = "" Then
                            ' A point typed into an empty box is replaced by "0." with the caret
                            ' after it.
                            e.Handled = True
                            Me.Text = "0."
                            Me.SelectionStart = 2
                        End If
                        ' With DecimalPoint 2 and text "12.34", 5 - 3 = 2 digits already follow
                        ' the point, so a digit typed right of it is dropped. Digits typed left of
                        ' it still pass.
                        If Text.IndexOf(".") > 0 AndAlso _
                            Me.SelectionStart >= Text.IndexOf(".") + 1 AndAlso _
                            Me.TextLength - (Text.IndexOf(".") + 1) >= Me.intDecimalPoint Then
                            e.Handled = True
                        End If
                    ElseIf Not Char.IsControl(e.KeyChar) Then
                        e.Handled = True
                    End If
                    '-------For INTEGER DataType
                ElseIf strDataType.ToLower = "integer" _
                    AndAlso (Not Char.IsDigit(e.KeyChar)) AndAlso Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                ElseIf strDataType.ToLower = "string" _
                    AndAlso (Not Char.IsLetterOrDigit(e.KeyChar)) Then
                    ' Only letters and digits get through, so spaces and punctuation are dropped.
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub TeldeVia_PasswordTextBox_LostFocus(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ' '---Use try catch block to avoid error in the conversion
        Try
            ' A failed conversion lands in the Catch and leaves "0". Formats
            ' follow the current culture, e.g. "3.5" with DecimalPoint 2 shows "3.50".
            If Me.Text <> "" AndAlso Not strDataType Is Nothing Then
                If strDataType.ToLower = "integer" Then
                    Me.Text = CDbl(Me.Text).ToString("N0")
                ElseIf strDataType.ToLower = "decimal" Then
                    Me.Text = CDbl(Me.Text).ToString("N" & intDecimalPoint)
                End If
            End If
        Catch ex As Exception
            Me.Text = "0"
        End Try
        Me.BackColor = Color.White
    End Sub

#End Region

    Private Sub TeldeVia_PasswordTextBox_MouseDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            If TypeOf Me.ContextMenu Is LorviRix.TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            Dim m As New LorviRix.TeldeVia_ContextMenu
            ' sender is Object, so this assignment is late-bound, and each right click builds a
            ' new menu.
            sender.contextmenu = m
        End If
    End Sub

End Class
