' Collects report rows in an in-memory table of thirteen text columns: a description, four year
' columns and eight spare columns. BuildDataTable must run first, because both AddDtReportRow
' overloads and DisposeDataTable use the table it creates, and that field is Nothing until then.
' Rows arrive as separate string values or are copied from another table, and callers read the
' result through theDataTable.
Imports System.Data
Public Class clsBuildDataTable
    Dim _theDataTable As DataTable

    ''' <summary>
    ''' Declared without a type, so it returns the table as Object.
    ''' </summary>
    Public ReadOnly Property theDataTable()
        Get
            Return _theDataTable
        End Get
    End Property

    Public Sub BuildDataTable()
        ' Each call replaces the table and drops any rows added before.
        _theDataTable = New DataTable("theDataTable")
        With _theDataTable.Columns
            .Add("colReportDesc", GetType(String))
            .Add("colCYrBas", GetType(String))
            .Add("colCYrDil", GetType(String))
            .Add("colPYrBas", GetType(String))
            .Add("colPYrDil", GetType(String))
            .Add("colExtra1", GetType(String))
            .Add("colExtra2", GetType(String))
            .Add("colExtra3", GetType(String))
            .Add("colExtra4", GetType(String))
            .Add("colExtra5", GetType(String))
            .Add("colExtra6", GetType(String))
            .Add("colExtra7", GetType(String))
            .Add("colExtra8", GetType(String))
        End With

    End Sub

    ''' <summary>
    ''' A value left out is stored as an empty string rather than DBNull, so every column of a row
    ''' added here holds text.
    ''' </summary>
    Public Sub AddDtReportRow(Optional ByVal colReportDesc As String = "", Optional ByVal colCYrBas As String = "", _
            Optional ByVal colCYrDil As String = "", Optional ByVal colPYrBas As String = "", _
            Optional ByVal colPYrDil As String = "", Optional ByVal colExtra1 As String = "", _
            Optional ByVal colExtra2 As String = "", Optional ByVal colExtra3 As String = "", _
            Optional ByVal colExtra4 As String = "", Optional ByVal colExtra5 As String = "", _
            Optional ByVal colExtra6 As String = "", Optional ByVal colExtra7 As String = "", _
            Optional ByVal colExtra8 As String = "")
        Dim mydatarow As DataRow = _theDataTable.NewRow()
        With mydatarow
            .Item("colReportDesc") = colReportDesc
            .Item("colCYrBas") = colCYrBas
            .Item("colCYrDil") = colCYrDil
            .Item("colPYrBas") = colPYrBas
            .Item("colPYrDil") = colPYrDil
            .Item("colExtra1") = colExtra1
            .Item("colExtra2") = colExtra2
            .Item("colExtra3") = colExtra3
            .Item("colExtra4") = colExtra4
            .Item("colExtra5") = colExtra5
            .Item("colExtra6") = colExtra6
            .Item("colExtra7") = colExtra7
            .Item("colExtra8") = colExtra8
        End With
        _theDataTable.Rows.Add(mydatarow)
    End Sub

    Public Sub AddDtReportRow(ByVal _DataTable As System.Data.DataTable)
        If _DataTable.Rows.Count > 0 Then
            For Each myrow As DataRow In _DataTable.Rows
                ' ImportRow copies each source row with its values and row state, matching columns
                ' by name.
                _theDataTable.ImportRow(myrow)
            Next
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The field still points at the disposed table, so call BuildDataTable again before adding
    ''' more rows.
    ''' </summary>
    Public Sub DisposeDataTable()
        _theDataTable.Dispose()
    End Sub
End Class
