''' <summary>
''' Builds password-protected ACE OLEDB 12.0 connection strings: ConnectDB uses the given path as
''' the database file itself, while ConnectEPSSysDB appends \EPSsys.mdb to a folder path. Each call
''' overwrites the shared module string and returns it.
''' </summary>
Module constr
    Private strConString As String


    Public Function ConnectDB(ByVal strLocation As String)
        Dim strSolleZoDir As String = strLocation
        strConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strSolleZoDir & ";Jet OLEDB:Database Password=<eps2-db-password>;"
        Return strConString
    End Function

    Public Function ConnectEPSSysDB(ByVal strLocation As String)
        Dim strSolleZoDir As String = strLocation & "\EPSsys.mdb"
        strConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strSolleZoDir & ";Jet OLEDB:Database Password=<epssys-db-password>;"
        Return strConString
    End Function
End Module
