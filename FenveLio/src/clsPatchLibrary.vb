''' <summary>
''' Shared patch dialog text: a title copied from frmPatch's caption, plus fixed messages for an
''' invalid folder, SolleZo still running, and patch failure or success.
''' </summary>
Module clsPatchLibrary
    Public strMsgBoxTitle As String = frmPatch.Text
    Public strInvalidLocation As String = "Invalid patch location, please specify SolleZo installed directory."
    Public strMainAppOpen As String = "You are not allowed to continue with this process, the program detect that SolleZo are running please close SolleZo before continue with this process."
    Public strFail As String = "SolleZo Patch Failed."
    Public strSuccess As String = "SolleZo Patch Successfully."
End Module
