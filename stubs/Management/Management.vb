' REPLACEMENT for the members of System.Management (WMI) that LanleTor calls, which Mono does not
' implement (its ManagementClass.GetInstances throws NotImplementedException). Linked into LanleTor
' on non-Windows only; a type in the project's own sources wins over the referenced assembly's.
' It serves the one class the code asks for, Win32_BaseBoard, with its SerialNumber read from this
' machine: the board serial from /sys/class/dmi/id/board_serial (readable as root), or, where that is
' unreadable or empty, the stable machine identity in /etc/machine-id.
Namespace Global.System.Management

    Public Class ManagementClass
        Private strClassName As String

        Public Sub New(ByVal path As String)
            strClassName = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If String.Compare(strClassName, "Win32_BaseBoard", True) <> 0 Then
                Throw New NotSupportedException("WMI class not available here: " & strClassName)
            End If

            Dim moBoard As New ManagementObject
            moBoard.Properties("SerialNumber") = ReadFirst("/sys/class/dmi/id/board_serial", "/etc/machine-id")
            Return New ManagementObjectCollection(New List(Of ManagementObject) From {moBoard})
        End Function

        ''' <summary>The trimmed text of the first of the files that can be read and is not empty.</summary>
        Private Shared Function ReadFirst(ByVal ParamArray strPaths() As String) As String
            For Each strPath As String In strPaths
                Try
                    Dim strValue As String = IO.File.ReadAllText(strPath).Trim()
                    If strValue <> "" Then Return strValue
                Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException
                End Try
            Next
            Return ""
        End Function
    End Class

    Public Class ManagementObject
        Friend Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Private lstObjects As List(Of ManagementObject)

        Friend Sub New(ByVal objects As List(Of ManagementObject))
            lstObjects = objects
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(lstObjects)
        End Function

        Public Class ManagementObjectEnumerator
            Private lstObjects As List(Of ManagementObject)
            Private intIndex As Integer = -1

            Friend Sub New(ByVal objects As List(Of ManagementObject))
                lstObjects = objects
            End Sub

            Public Function MoveNext() As Boolean
                intIndex += 1
                Return intIndex < lstObjects.Count
            End Function

            Public ReadOnly Property Current() As ManagementObject
                Get
                    Return lstObjects(intIndex)
                End Get
            End Property
        End Class
    End Class

End Namespace
