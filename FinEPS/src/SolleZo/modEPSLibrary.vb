' Builds OLE DB connection strings for the ACE 12.0 provider with a database password. One points
' at the path held in strApplicationPath; the other always points at EPSsys.mdb.
Imports FinEPS
Namespace Global.SolleZo
#Region "SolleZo Database Open Connection Function"

Public Class constr

    ' Construction of Connectiong SolleZo Database procedures 
    ' It will use Microsoft ACE OLEDB 12.0 Provider.

    Dim ConString As String

    Public Function ConnectDB()
        Dim strDBName As String

        strDBName = strApplicationPath
        ConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDBName & ";Jet OLEDB:Database Password=YOUR_EPS_DB_PASSWORD;"

        Return ConString

    End Function

End Class

#End Region

#Region "SolleZo System Database Open Connection Function"

Public Class EpsSysConstr

    Dim constr As String

    Public Function ConnectEPSSysDB()
        Dim strDBSysName As String
        ' The path is fixed to the executable's folder, so EPSsys.mdb must sit beside it.
        strDBSysName = Application.StartupPath & "\EPSsys.mdb"
        constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDBSysName & ";Jet OLEDB:Database Password=YOUR_EPSSYS_DB_PASSWORD;"
        Return constr
    End Function

End Class

#End Region
End Namespace
