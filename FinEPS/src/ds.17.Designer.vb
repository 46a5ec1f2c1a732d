Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtShareBuyBackResultRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtShareBuyBackResult As dtShareBuyBackResultDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtShareBuyBackResult = CType(Me.Table,dtShareBuyBackResultDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareBuyBackResult.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtShareBuyBackResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareBuyBackResult.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtShareBuyBackResult.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtShareBuyBackResult.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtShareBuyBackResult.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtShareBuyBackResult.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtShareBuyBackResult.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtShareBuyBackResult.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtShareBuyBackResult.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtShareBuyBackResult.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtBonusResultRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtBonusResult As dtBonusResultDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtBonusResult = CType(Me.Table,dtBonusResultDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtBonusResult.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtBonusResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtBonusResult.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtBonusResult.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtBonusResult.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtBonusResult.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtBonusResult.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtBonusResult.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtBonusResult.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtBonusResult.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtBonusResult.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtRightsResultRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtRightsResult As dtRightsResultDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtRightsResult = CType(Me.Table,dtRightsResultDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtRightsResult.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtRightsResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtRightsResult.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtRightsResult.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtRightsResult.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtRightsResult.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtRightsResult.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtRightsResult.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtRightsResult.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtRightsResult.colExtra2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra2Null()
            Me(Me.tabledtRightsResult.colExtra2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class dtShareSplitResultRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtShareSplitResult As dtShareSplitResultDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtShareSplitResult = CType(Me.Table,dtShareSplitResultDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtShareSplitResult.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtShareSplitResult' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtShareSplitResult.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtShareSplitResult.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtShareSplitResult.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
