' Stand-in for System.Data.OleDb (the Access database engine) on Linux, where Microsoft.ACE.OLEDB.12.0
' can't be had and Mono's own OleDb classes only throw. It hands the work to SQLite through
' Mono.Data.Sqlite: the Data Source of the connection string is the database file (the .mdb files are
' SQLite databases here); Provider and the database password are ignored. Only the members the program
' calls are here. The Access SQL is translated in AccessSql.vb, which also says how column types map.
' Linked into each project that uses OleDb on non-Windows only, so on Windows the real engine serves.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        [Decimal] = 14
        VarWChar = 202
    End Enum

    Public NotInheritable Class OleDbException
        Inherits Common.DbException

        Friend Sub New(ByVal inner As Exception)
            MyBase.New(inner.Message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly strConnectionString As String
        Friend SqlConn As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            strConnectionString = connectionString
        End Sub

        Public Sub Open()
            If SqlConn IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim conn As New SqliteConnection("Data Source=" & AccessSql.DataFile(strConnectionString) & ";FailIfMissing=True")
            Try
                conn.Open()
            Catch ex As SqliteException
                conn.Dispose()
                Throw New OleDbException(ex)
            End Try
            SqlConn = conn
        End Sub

        Public Sub Close()
            If SqlConn Is Nothing Then Return
            SqlConn.Dispose()
            SqlConn = Nothing
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Try
                Return New OleDbTransaction(Me, OpenConnection.BeginTransaction())
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Friend ReadOnly Property OpenConnection As SqliteConnection
            Get
                If SqlConn Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return SqlConn
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Implements IDbTransaction

        Private ReadOnly objConnection As OleDbConnection
        Friend ReadOnly SqlTrans As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection, ByVal trans As SqliteTransaction)
            objConnection = connection
            SqlTrans = trans
        End Sub

        Public Sub Commit() Implements IDbTransaction.Commit
            Try
                SqlTrans.Commit()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Public Sub Rollback() Implements IDbTransaction.Rollback
            Try
                SqlTrans.Rollback()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Private ReadOnly Property IDbTransaction_Connection As IDbConnection Implements IDbTransaction.Connection
            Get
                ' The real OleDbTransaction.Connection gives back the OleDbConnection, but this
                ' stub gives the underlying SqliteConnection, and Nothing once that connection has
                ' been closed.
                Return objConnection.SqlConn
            End Get
        End Property

        Public ReadOnly Property IsolationLevel As IsolationLevel Implements IDbTransaction.IsolationLevel
            Get
                Return SqlTrans.IsolationLevel
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            SqlTrans.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType
        Public Property Size As Integer
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, Optional ByVal size As Integer = 0)
            ParameterName = name
            OleDbType = dataType
            Me.Size = size
        End Sub

        Friend Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly lstParams As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function Add(ByVal param As OleDbParameter) As OleDbParameter
            lstParams.Add(param)
            Return param
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As OleDbParameter
            Get
                ' A name that is not in the collection makes First throw InvalidOperationException
                ' here, where the real OleDbParameterCollection throws IndexOutOfRangeException.
                Return lstParams.First(Function(p) String.Equals(p.ParameterName, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Clear()
            lstParams.Clear()
        End Sub

        Friend ReadOnly Property All As List(Of OleDbParameter)
            Get
                Return lstParams
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' Access binds parameters by position: they go to SQLite unnamed, in the order added.
        Private Function NewSqliteCommand() As SqliteCommand
            Dim cmd As SqliteCommand = Connection.OpenConnection.CreateCommand()
            cmd.CommandText = AccessSql.Translate(CommandText)
            ' The real OleDbCommand throws InvalidOperationException when its connection has an
            ' open transaction and Transaction is not set. This stub has no such check, so the
            ' command simply runs on the SQLite connection.
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.SqlTrans
            For Each p In Parameters.All
                cmd.Parameters.Add(New SqliteParameter With {.Value = AccessSql.ToStored(p.Value, p.OleDbType)})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = NewSqliteCommand()
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw New OleDbException(ex)
                End Try
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Dim dt As New DataTable
            Fill(dt)
            If dt.Columns.Count = 0 OrElse dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)(0)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim dt As New DataTable
            Fill(dt)
            Return New OleDbDataReader(dt)
        End Function

        ' Rows come back typed as the program reads them (AccessSql.ColumnType).
        Friend Function Fill(ByVal dt As DataTable) As Integer
            Using cmd = NewSqliteCommand()
                Try
                    Using rd = cmd.ExecuteReader()
                        Dim intCols As Integer = rd.FieldCount
                        If intCols = 0 Then Return 0
                        Dim lstRows As New List(Of Object())
                        While rd.Read()
                            Dim values(intCols - 1) As Object
                            rd.GetValues(values)
                            lstRows.Add(values)
                        End While
                        Dim cols(intCols - 1) As DataColumn
                        For i As Integer = 0 To intCols - 1
                            Dim strName As String = rd.GetName(i)
                            Dim intSuffix As Integer = 0
                            Dim strUnique As String = strName
                            ' A name seen earlier in this result set gets a number, as the real adapter does.
                            While Array.Exists(cols, Function(c) c IsNot Nothing AndAlso String.Equals(c.ColumnName, strUnique, StringComparison.OrdinalIgnoreCase))
                                intSuffix += 1
                                strUnique = strName & intSuffix
                            End While
                            Dim intCol As Integer = i
                            cols(i) = If(dt.Columns(strUnique), dt.Columns.Add(strUnique, AccessSql.ColumnType(rd.GetDataTypeName(i), rd.GetFieldType(i), lstRows.Select(Function(r) r(intCol)))))
                        Next
                        For Each values In lstRows
                            Dim row As DataRow = dt.NewRow()
                            For i As Integer = 0 To intCols - 1
                                row(cols(i)) = AccessSql.ToColumnValue(values(i), cols(i).DataType)
                            Next
                            dt.Rows.Add(row)
                        Next
                        Return lstRows.Count
                    End Using
                Catch ex As SqliteException
                    Throw New OleDbException(ex)
                Catch ex As FormatException
                    Throw New OleDbException(ex)
                End Try
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly objCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            objCommand = selectCommand
        End Sub

        ' As the real adapter does, a closed connection is opened for the fill and closed after it.
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim conn As OleDbConnection = objCommand.Connection
            If conn.SqlConn IsNot Nothing Then Return objCommand.Fill(dataTable)
            conn.Open()
            Try
                Return objCommand.Fill(dataTable)
            Finally
                conn.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' The rows are read at ExecuteReader; the reader walks them.
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly dtRows As DataTable
        Private intRow As Integer = -1

        Friend Sub New(ByVal dt As DataTable)
            dtRows = dt
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return dtRows.Rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            intRow += 1
            Return intRow < dtRows.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                ' Before the first Read, Rows(-1) throws IndexOutOfRangeException here, where the
                ' real OleDbDataReader throws InvalidOperationException because no row is current
                ' yet.
                Return dtRows.Rows(intRow)(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return dtRows.Rows(intRow)(ordinal)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
