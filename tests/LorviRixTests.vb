Imports LorviRix

Public Class LorviRixTests

    ''' <summary>Types each key into a control as a user's key presses do.</summary>
    Private Sub Type(ByVal txt As TextBox, ByVal strKeys As String)
        For Each ch As Char In strKeys
            Dim e As New KeyPressEventArgs(ch)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txt, {e})
            If Not e.Handled Then txt.SelectedText = ch
        Next
    End Sub

    <Fact>
    Public Sub TextBoxFiltersKeysByDataTypeAndCapsAtFMergeMaxLength()
        Dim txtInteger As New TSi_TextBox With {.DataType = "Integer", .FMergeMaxLength = 4}
        Type(txtInteger, "12a3.456")
        Assert.Equal("1234", txtInteger.Text)

        Dim txtDecimal As New TSi_TextBox With {.DataType = "Decimal", .DecimalPoint = 2}
        Type(txtDecimal, ".5x.678")
        Assert.Equal("0.56", txtDecimal.Text)

        Dim txtString As New TSi_TextBox With {.DataType = "String", .FMergeMaxLength = 3}
        Type(txtString, "abcdef")
        Assert.Equal("abc", txtString.Text)
    End Sub

    <Fact>
    Public Sub NegativeBoxTakesOneMinusAtTheStartOnly()
        Dim txt As New TeldeVia_NegativeTextBox With {.DataType = "Integer"}
        Type(txt, "1-2")
        Assert.Equal("12", txt.Text)
        txt.SelectionStart = 0
        Type(txt, "--")
        Assert.Equal("-12", txt.Text)
    End Sub

    <Fact>
    Public Sub DatePickerStepsADayWithPlusAndMinusInItsFormat()
        Dim dtp As New TeldeVia_DatePicker With {.DateFormat = "Medium"}
        Dim txtDate As TextBox = CType(dtp.Controls("txtDate"), TextBox)
        txtDate.Text = "28 Feb 2024"
        Type(txtDate, "+")
        Assert.Equal(#2/29/2024#, dtp.Value)
        Assert.Equal("29 Feb 2024", txtDate.Text)
        Type(txtDate, "--")
        Assert.Equal("27 Feb 2024", txtDate.Text)
    End Sub

End Class
