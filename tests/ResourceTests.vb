Imports System.Reflection
Imports LorviRix

Public Class ResourceTests

    ''' <summary>Each screen whose designer reads pictures from its own .resx or from My.Resources builds with them.</summary>
    <Fact>
    Public Sub ScreensBuildWithTheirPictures()
        Using dtp As New TeldeVia_DatePicker()
            Assert.NotNull(CType(dtp.Controls("cmdShow"), Button).Image)
        End Using
        ' Constructing each form runs its designer code, which loads its pictures, so a missing
        ' resource fails the test here; each form is disposed at once.
        For Each frm As Form In New Form() {New FinEPS.frmBonusIssue, New FinEPS.frmShareSplit, New FinEPS.frmReverse,
                                            New FinEPS.frmRightIssue, New FinEPS.frmNewCompany,
                                            New SolleZo.frmEPSmain, New SolleZo.frmSplashLogin}
            frm.Dispose()
        Next
        Dim myResources As Type = GetType(FinEPS.frmMDI).Assembly.GetType("FinEPS.My.Resources.Resources")
        ' The generated resources class and its properties are Friend, which reflection reaches
        ' only with NonPublic; a picture getter returning Nothing names the missing resource in
        ' the failure.
        For Each prop As PropertyInfo In myResources.GetProperties(BindingFlags.Static Or BindingFlags.NonPublic)
            If prop.PropertyType Is GetType(Bitmap) OrElse prop.PropertyType Is GetType(Icon) Then
                Assert.True(prop.GetValue(Nothing) IsNot Nothing, prop.Name)
            End If
        Next
    End Sub

End Class
