' Shows error and prompt dialogs titled with the product name and version, using either literal
' text or text looked up in the embedded FenveLio.Resources set. The nested resourcesError keeps
' one shared ResourceManager that InitializeResources creates, and the constructor runs it. A
' failed lookup comes back as a bracketed marker instead of an exception.
Imports System.Resources
Public Class clsError
    Private clsresourcesError As resourcesError

    Class resourcesError
        Private Shared gResourcesManager As ResourceManager

        Public Shared Sub InitializeResources()
            Dim assem As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
            gResourcesManager = New ResourceManager("FenveLio.Resources", assem)
            ' Resource keys match regardless of case.
            gResourcesManager.IgnoreCase = True
        End Sub

        Public Shared Overloads Function GetString(ByVal key As String) As String
            Try
                GetString = gResourcesManager.GetString(key)
                ' Comparing with Nothing through = also matches an empty string, so both a missing
                ' and an empty resource fall through to the marker; for key ErrX the result is
                ' [?:ErrX].
                If GetString = Nothing Then Throw New Exception
            Catch ex As Exception
                GetString = String.Format("[?:{0}]", key)
            End Try
        End Function
    End Class

    Public Sub New()
        clsresourcesError = New resourcesError()
        resourcesError.InitializeResources()
    End Sub

    Public Overloads Sub gf_ErrorHandler(ByVal inExeption As Exception, Optional bDisplayMessage As Boolean = False)
        MessageBox.Show("Location :" & inExeption.StackTrace & vbCrLf & _
                        "Description :" & inExeption.Message, _
                        Application.ProductName & " " & Application.ProductVersion, MessageBoxButtons.OK, _
                       MessageBoxIcon.Hand)
    End Sub

    Public Overloads Function gf_ErrorHandler(ByVal errorKey As String, _
                                              ByVal msgboxButton As MessageBoxButtons, _
                                              ByVal msgBoxIncon As MessageBoxIcon, Optional ByVal strErrorMsg As Boolean = True) As DialogResult
        ' True shows errorKey as the literal message; False treats it as a resource key.
        If strErrorMsg = True Then
            Return MessageBox.Show(errorKey, Application.ProductName & " " & Application.ProductVersion, _
                                    msgboxButton, msgBoxIncon)
        Else
            Return MessageBox.Show(resourcesError.GetString(errorKey), Application.ProductName & " " & Application.ProductVersion, msgboxButton, msgBoxIncon)
        End If
    End Function
End Class
