Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class dtEPSRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtEPS.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtProfitRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtProfit As dtProfitDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtProfit = CType(Me.Table,dtProfitDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra3() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra3' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra4() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra4' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra5() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra5' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra6() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra6' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra7() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra7' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra8() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtProfit.colExtra8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra8' in table 'dtProfit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtProfit.colExtra8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtProfit.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtProfit.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtProfit.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtProfit.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtProfit.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtProfit.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtProfit.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra3Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra3Null()
            Me(Me.tabledtProfit.colExtra3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra4Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra4Null()
            Me(Me.tabledtProfit.colExtra4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra5Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra5Null()
            Me(Me.tabledtProfit.colExtra5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra6Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra6Null()
            Me(Me.tabledtProfit.colExtra6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra7Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra7Null()
            Me(Me.tabledtProfit.colExtra7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra8Null() As Boolean
            Return Me.IsNull(Me.tabledtProfit.colExtra8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra8Null()
            Me(Me.tabledtProfit.colExtra8Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtSharesRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtShares As dtSharesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtShares = CType(Me.Table,dtSharesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShares.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtShares' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShares.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtShares.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtShares.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtShares.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtShares.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtShares.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtShares.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtShares.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtShares.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtShares.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtShares.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtShares.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtShares.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtShares.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtShares.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtFMPRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtFMP As dtFMPDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtFMP = CType(Me.Table,dtFMPDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFMP.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtFMP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFMP.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtFMP.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtFMP.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtFMP.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtFMP.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtFMP.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtFMP.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtFMP.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtFMP.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
