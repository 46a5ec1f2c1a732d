Imports LorviRix

Public Class LorviRixTests

    ''' <summary>Types each character into the box as a user's key press does.</summary>
    Private Class TypedTextBox
        Inherits TSi_TextBox
        Public Sub Type(ByVal strKeys As String)
            For Each ch As Char In strKeys
                Dim e As New KeyPressEventArgs(ch)
                OnKeyPress(e)
                If Not e.Handled Then
                    SelectedText = ch
                End If
            Next
        End Sub
    End Class

    <Fact>
    Public Sub IntegerBoxTakesDigitsOnlyUpToItsCap()
        Dim txt As New TypedTextBox With {.DataType = "Integer", .FMergeMaxLength = 4}
        txt.Type("12a3.456")
        Assert.Equal("1234", txt.Text)
    End Sub

End Class
