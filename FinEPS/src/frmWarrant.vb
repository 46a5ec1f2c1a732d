''' <summary>
''' Issue of Warrant: the option issue screen (frmOption) for warrants, Options rows with
''' TypeOfShareID 16 under the warrant subcategories.
''' </summary>
Public Class frmWarrant
    Inherits frmOption

    Public Sub New()
        MyBase.New("warrant")
    End Sub

End Class
