Imports LorviRix

Public Class LorviRixTests

    ''' <summary>Types each key into a control as a user's key presses do.</summary>
    Private Sub Type(ByVal txt As TextBox, ByVal strKeys As String)
        ' Each char goes through OnKeyPress first. Only if no handler set Handled is it inserted
        ' at the caret as SelectedText, which replaces any selection. So the box's own filter
        ' decides the resulting text.
        For Each ch As Char In strKeys
            Dim e As New KeyPressEventArgs(ch)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txt, {e})
            If Not e.Handled Then txt.SelectedText = ch
        Next
    End Sub

    <Fact>
    Public Sub TextBoxFiltersKeysByDataTypeAndCapsAtFMergeMaxLength()
        ' In an Integer box with a maximum of 4, letters and points are dropped and digits stop
        ' after four, so "12a3.456" gives "1234".
        Dim txtInteger As New TSi_TextBox With {.DataType = "Integer", .FMergeMaxLength = 4}
        Type(txtInteger, "12a3.456")
        Assert.Equal("1234", txtInteger.Text)

        ' In a Decimal box with 2 places, a leading point gets a 0 before it, and the letter and
        ' the second point are dropped. Digits after two decimals are refused, so ".5x.678" gives
        ' "0.56".
        Dim txtDecimal As New TSi_TextBox With {.DataType = "Decimal", .DecimalPoint = 2}
        Type(txtDecimal, ".5x.678")
        Assert.Equal("0.56", txtDecimal.Text)

        Dim txtString As New TSi_TextBox With {.DataType = "String", .FMergeMaxLength = 3}
        Type(txtString, "abcdef")
        Assert.Equal("abc", txtString.Text)
    End Sub

    <Fact>
    Public Sub NumericBoxesKeepWhatTheUserEntered()
        ' Text set directly keeps its letter, and typing 3 after it adds nothing.
        Dim txtInteger As New TSi_TextBox With {.DataType = "Integer", .Text = "12a"}
        Type(txtInteger, "3")
        Assert.Equal("12a", txtInteger.Text)

        Dim txtWithNo As New TSi_TextboxWithNo_ With {.DataType = "Integer", .Text = "3000000000"}
        ' On leaving the box, 3,000,000,000 is kept even though it exceeds Int32's maximum. It is
        ' formatted with N0 group separators.
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txtWithNo, {EventArgs.Empty})
        Assert.Equal(3000000000.0.ToString("N0"), txtWithNo.Text)
    End Sub

    <Fact>
    Public Sub NegativeBoxTakesOneMinusAtTheStartOnly()
        Dim txt As New TeldeVia_NegativeTextBox With {.DataType = "Integer"}
        ' A minus after a digit is dropped. With the caret at the start, the first minus is taken
        ' and the second refused, giving "-12".
        Type(txt, "1-2")
        Assert.Equal("12", txt.Text)
        txt.SelectionStart = 0
        Type(txt, "--")
        Assert.Equal("-12", txt.Text)
    End Sub

    <Fact>
    Public Sub NegativeDecimalBoxTakesADigitAfterMinusAndPoint()
        Dim txt As New TeldeVia_NegativeTextBox With {.DataType = "Decimal", .DecimalPoint = 2}
        Type(txt, "-.5")
        Assert.Equal("-.5", txt.Text)
    End Sub

    <Fact>
    Public Sub DatePickerStepsADayWithPlusAndMinusInItsFormat()
        ' In the Medium format, + and - step the date by one day. 28 Feb 2024 plus one is 29 Feb,
        ' since 2024 is a leap year, and two minus steps then give 27 Feb.
        Dim dtp As New TeldeVia_DatePicker With {.DateFormat = "Medium"}
        Dim txtDate As TextBox = CType(dtp.Controls("txtDate"), TextBox)
        txtDate.Text = "28 Feb 2024"
        Type(txtDate, "+")
        Assert.Equal(#2/29/2024#, dtp.Value)
        Assert.Equal("29 Feb 2024", txtDate.Text)
        Type(txtDate, "--")
        Assert.Equal("27 Feb 2024", txtDate.Text)
    End Sub

    <Fact>
    Public Sub DateSelectorMovesToATypedYear()
        Using frm As New TeldeVia_DateSelector()
            Dim mthDayPicker As MonthCalendar = CType(frm.Controls.Find("mthDayPicker", True)(0), MonthCalendar)
            Dim txtYear As TextBox = CType(frm.Controls.Find("txtYear", True)(0), TextBox)
            mthDayPicker.SelectionStart = #2/29/2024#
            txtYear.Text = ""
            ' Enter on an empty year keeps the selection. Typing 2025 moves 29 Feb to 28 Feb 2025,
            ' since 2025 has no 29 Feb.
            Type(txtYear, vbCr)
            Assert.Equal(#2/29/2024#, mthDayPicker.SelectionStart)
            txtYear.Text = ""
            Type(txtYear, "2025" & vbCr)
            Assert.Equal(#2/28/2025#, mthDayPicker.SelectionStart)
        End Using
    End Sub

End Class
