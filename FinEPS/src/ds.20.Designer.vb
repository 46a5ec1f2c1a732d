Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtPFPSAdRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtPFPSAd.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtPFPSAd.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtPFPSAd.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtPFFLAdRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtPFFLAd As dtPFFLAdDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtPFFLAd = CType(Me.Table,dtPFFLAdDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtPFFLAd.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtPFFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtPFFLAd.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtPFFLAd.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtPFFLAd.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtPFFLAd.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtPFFLAd.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtPFFLAd.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtPFFLAd.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtPFFLAd.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtPFFLAd.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtLSFLAdRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtLSFLAd As dtLSFLAdDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtLSFLAd = CType(Me.Table,dtLSFLAdDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtLSFLAd.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtLSFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtLSFLAd.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtLSFLAd.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtLSFLAd.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtLSFLAd.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtLSFLAd.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtLSFLAd.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtLSFLAd.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtLSFLAd.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtLSFLAd.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtOPPSAdRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtOPPSAd As dtOPPSAdDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtOPPSAd = CType(Me.Table,dtOPPSAdDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPPSAd.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtOPPSAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPPSAd.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtOPPSAd.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtOPPSAd.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtOPPSAd.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtOPPSAd.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtOPPSAd.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtOPPSAd.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtOPPSAd.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtOPPSAd.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class dtOPFLAdRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtOPFLAd As dtOPFLAdDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtOPFLAd = CType(Me.Table,dtOPFLAdDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtOPFLAd.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtOPFLAd' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtOPFLAd.colExtra1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
