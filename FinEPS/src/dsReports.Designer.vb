Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtLSPSAdRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSPSAd.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtLSPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSPSAd.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSPSAd.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtLSPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSPSAd.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSPSAd.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtLSPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSPSAd.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSPSAd.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtLSPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSPSAd.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSPSAd.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtLSPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSPSAd.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtLSPSAd.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtLSPSAd.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtLSPSAd.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtLSPSAd.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtLSPSAd.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtLSPSAd.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtLSPSAd.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtLSPSAd.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class dtRankRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtRank As dtRankDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtRank = CType(Me.Table,dtRankDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRank.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtRank' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRank.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtRank.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtRank.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtRank.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtRank.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtRank.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtRank.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtRank.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtRank.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtRank.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtRank.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtRank.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtRank.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtRank.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtRank.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class dtMarketPriceRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtMarketPrice As dtMarketPriceDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtMarketPrice = CType(Me.Table,dtMarketPriceDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtMarketPrice.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtMarketPrice' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtMarketPrice.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtMarketPrice.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtMarketPrice.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtMarketPrice.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtMarketPrice.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtMarketPrice.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtMarketPrice.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtMarketPrice.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtMarketPrice.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class dtblMovementReportRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtblMovementReport = CType(Me.Table,dtblMovementReportDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra3() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra3' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra4() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra4' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra5() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra5' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property colExtra6() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtblMovementReport.colExtra6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra6' in table 'dtblMovementReport' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtblMovementReport.colExtra6Column) = value
            End Set
        End Property
        
    End Class
    
End Class
