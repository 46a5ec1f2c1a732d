''' <summary>
''' Builds a seven-column, all-string report table and fills it row by row. CreateDt_ReportData must
''' run first, because every other member works on the table it creates and each later call replaces
''' that table. Rows come either from individual values, one per column, or from rows copied out of
''' another DataTable. The property hands the table to callers, and DisposeDataTable releases it
''' when done.
''' </summary>
Public Class BuildDataTable
    Dim _theDataTable As DataTable

    ''' <summary>
    ''' Declared without a type, so callers receive Object and must cast it to DataTable.
    ''' </summary>
    Public ReadOnly Property theDataTable()
        Get
            Return _theDataTable
        End Get
    End Property

    Sub New()

    End Sub

    Sub CreateDt_ReportData()
        'colReportDesc    
        'colCYrBas        
        'colCYrDil        
        'colPYrBas        
        'colPYrDil        
        'colExtra1        
        'colExtra2        

        _theDataTable = New DataTable("theDataTable")

        Dim theColumn As DataColumn

        Dim theDataColumn As New DataColumn("colReportDesc", GetType(System.String))
        _theDataTable.Columns.Add(theDataColumn)

        theColumn = New DataColumn("colCYrBas", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

        theColumn = New DataColumn("colCYrDil", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

        theColumn = New DataColumn("colPYrBas", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

        theColumn = New DataColumn("colPYrDil", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

        theColumn = New DataColumn("colExtra1", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

        theColumn = New DataColumn("colExtra2", GetType(System.String))
        _theDataTable.Columns.Add(theColumn)

    End Sub

    ''' <summary>
    ''' Any argument left out is stored as an empty string, not as DBNull.
    ''' </summary>
    Sub AddDtReportRow(Optional ByVal colReportDesc As String = "", Optional ByVal colCYrBas As String = "", Optional ByVal colCYrDil As String = "", _
                       Optional ByVal colPYrBas As String = "", Optional ByVal colPYrDil As String = "", Optional ByVal colExtra1 As String = "", Optional ByVal colExtra2 As String = "")
        Dim tRow As DataRow

        tRow = _theDataTable.NewRow

        tRow("colReportDesc") = colReportDesc
        tRow("colCYrBas") = colCYrBas
        tRow("colCYrDil") = colCYrDil
        tRow("colPYrBas") = colPYrBas
        tRow("colPYrDil") = colPYrDil
        tRow("colExtra1") = colExtra1
        tRow("colExtra2") = colExtra2

        _theDataTable.Rows.Add(tRow)
    End Sub

    ''' <summary>
    ''' ImportRow matches columns by name, so source columns missing here are dropped, and columns
    ''' here with no source match stay null.
    ''' </summary>
    Sub AddDtReportRow(ByVal _DataTable As DataTable)

        If _DataTable.Rows.Count > 0 Then

            For Each tRow As DataRow In _DataTable.Rows
                _theDataTable.ImportRow(tRow)
            Next

        Else
            Exit Sub
        End If

    End Sub

    Sub DisposeDataTable()
        ' The field still points at the disposed table afterwards, so call CreateDt_ReportData
        ' again before adding rows.
        _theDataTable.Dispose()
    End Sub
End Class
