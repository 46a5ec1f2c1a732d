''' <summary>
''' Filters typed keys by DataType. In "string" mode only the space is refused and every other
''' character passes.
''' </summary>
Public Class TeldeVia_PasswordWithNoSTTextBox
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
    ''' The field starts as Nothing, which lets every key through. Case is
    ''' ignored, and unknown values filter nothing.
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


    ''' <summary>
    ''' Sets the decimal places kept while typing and shown on leaving. It starts at 0.
    ''' </summary>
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

    Private Sub TeldeVia_PasswordWithNoSTTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.BackColor = Color.FromArgb(251, 215, 193)

    End Sub

    Private Sub TeldeVia_PasswordWithNoSTTextBox_LostFocus(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ' '---Use try catch block to avoid error in the conversion
        Try
            If Me.Text <> "" AndAlso Not strDataType Is Nothing Then
                If strDataType.ToLower = "integer" Then
                    ' CDbl formats values beyond the Int32 range too. N0 adds group
                    ' separators for the current culture.
                    Me.Text = CDbl(Me.Text).ToString("N0")
                ElseIf strDataType.ToLower = "decimal" Then
                    ' For example, DecimalPoint 2 turns "3.5" into "3.50".
                    Me.Text = CDbl(Me.Text).ToString("N" & intDecimalPoint)
                End If
            End If
        Catch ex As Exception
            Me.Text = "0"
        End Try
        Me.BackColor = Color.White
    End Sub

    Private Sub TeldeVia_PasswordWithNoSTTextBox_KeyDown(ByVal sender As Object, _
                                    ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        '---catches Enter key
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter becomes Tab, so focus moves to the next control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub TeldeVia_PasswordWithNoSTTextBox_KeyPress(ByVal sender As Object, _
           ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress

        '---catches Backspace and other control keys (such as clipboard shortcuts)
        If Not Char.IsControl(e.KeyChar) Then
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
                            ' An empty box receives "0." directly, with the caret after the point.
                            e.Handled = True
                            Me.Text = "0."
                            Me.SelectionStart = 2
                        End If
                        ' Blocks a digit right of the point once DecimalPoint digits follow it.
                        ' With "7.25" and 2, 4 - 2 = 2 reaches the cap.
                        If Text.IndexOf(".") > 0 AndAlso _
                            Me.SelectionStart >= Text.IndexOf(".") + 1 AndAlso _
                            Me.TextLength - (Text.IndexOf(".") + 1) >= Me.intDecimalPoint Then
                            e.Handled = True
                        End If
                    Else
                        e.Handled = True
                    End If
                    '-------For INTEGER DataType
                ElseIf strDataType.ToLower = "integer" _
                    AndAlso (Not Char.IsDigit(e.KeyChar)) Then
                    e.Handled = True
                ElseIf strDataType.ToLower = "string" _
                    AndAlso (Asc(e.KeyChar) = 32) AndAlso (Not Char.IsLetterOrDigit(e.KeyChar)) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

#End Region
    Private Sub TeldeVia_PasswordWithNoSTTextBox_MouseDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            If TypeOf Me.ContextMenu Is LorviRix.TeldeVia_ContextMenu Then Me.ContextMenu.Dispose()
            Dim m As New LorviRix.TeldeVia_ContextMenu
            ' The assignment is late-bound through Object, and a new menu is built per right
            ' click.
            sender.contextmenu = m
        End If
    End Sub

End Class
