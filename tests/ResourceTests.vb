Imports LorviRix

Public Class ResourceTests

    ''' <summary>Each control whose designer reads a picture from its own .resx builds with it.</summary>
    <Fact>
    Public Sub ControlsWithResxBuildWithTheirPictures()
        Using dtp As New TeldeVia_DatePicker()
            Assert.NotNull(CType(dtp.Controls("cmdShow"), Button).Image)
        End Using
    End Sub

End Class
