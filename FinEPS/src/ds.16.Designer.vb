Option Strict Off
Option Explicit On


'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtAvrMrkPriceDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtAvrMrkPriceRowChangingEvent) Is Nothing) Then
                RaiseEvent dtAvrMrkPriceRowChanging(Me, New dtAvrMrkPriceRowChangeEvent(CType(e.Row,dtAvrMrkPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtAvrMrkPriceRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtAvrMrkPriceRowDeleted(Me, New dtAvrMrkPriceRowChangeEvent(CType(e.Row,dtAvrMrkPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtAvrMrkPriceRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtAvrMrkPriceRowDeleting(Me, New dtAvrMrkPriceRowChangeEvent(CType(e.Row,dtAvrMrkPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtAvrMrkPriceRow(ByVal row As dtAvrMrkPriceRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As ds = New ds
            xs.Add(ds.GetSchemaSerializable)
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "dtAvrMrkPriceDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtblOtherListingReportDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private _columncolReportDesc As Global.System.Data.DataColumn
        
        Private _columncolCYrBas As Global.System.Data.DataColumn
        
        Private _columncolCYrDil As Global.System.Data.DataColumn
        
        Private _columncolPYrBas As Global.System.Data.DataColumn
        
        Private _columncolPYrDil As Global.System.Data.DataColumn
        
        Private _columncolExtra1 As Global.System.Data.DataColumn
        
        Private _columncolExtra2 As Global.System.Data.DataColumn
        
        Private _columncolExtra3 As Global.System.Data.DataColumn
        
        Private _columncolExtra4 As Global.System.Data.DataColumn
        
        Private _columncolExtra5 As Global.System.Data.DataColumn
        
        Private _columncolExtra6 As Global.System.Data.DataColumn
        
        Private _columncolExtra7 As Global.System.Data.DataColumn
        
        Private _columncolExtra8 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "dtblOtherListingReport"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colReportDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columncolReportDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columncolCYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columncolCYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columncolPYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columncolPYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra1Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra2Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra3Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra4Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra5Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra6Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra7Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra8Column() As Global.System.Data.DataColumn
            Get
                Return Me._columncolExtra8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtblOtherListingReportRow
            Get
                Return CType(Me.Rows(index),dtblOtherListingReportRow)
            End Get
        End Property
        
        Public Event dtblOtherListingReportRowChanging As dtblOtherListingReportRowChangeEventHandler
        
        Public Event dtblOtherListingReportRowChanged As dtblOtherListingReportRowChangeEventHandler
        
        Public Event dtblOtherListingReportRowDeleting As dtblOtherListingReportRowChangeEventHandler
        
        Public Event dtblOtherListingReportRowDeleted As dtblOtherListingReportRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtblOtherListingReportRow(ByVal row As dtblOtherListingReportRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtblOtherListingReportRow( _
                    ByVal colReportDesc As String,  _
                    ByVal colCYrBas As String,  _
                    ByVal colCYrDil As String,  _
                    ByVal colPYrBas As String,  _
                    ByVal colPYrDil As String,  _
                    ByVal colExtra1 As String,  _
                    ByVal colExtra2 As String,  _
                    ByVal colExtra3 As String,  _
                    ByVal colExtra4 As String,  _
                    ByVal colExtra5 As String,  _
                    ByVal colExtra6 As String,  _
                    ByVal colExtra7 As String,  _
                    ByVal colExtra8 As String) As dtblOtherListingReportRow
            Dim rowdtblOtherListingReportRow As dtblOtherListingReportRow = CType(Me.NewRow,dtblOtherListingReportRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2, colExtra3, colExtra4, colExtra5, colExtra6, colExtra7, colExtra8}
            rowdtblOtherListingReportRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtblOtherListingReportRow)
            Return rowdtblOtherListingReportRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtblOtherListingReportDataTable = CType(MyBase.Clone,dtblOtherListingReportDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtblOtherListingReportDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me._columncolReportDesc = MyBase.Columns("colReportDesc")
            Me._columncolCYrBas = MyBase.Columns("colCYrBas")
            Me._columncolCYrDil = MyBase.Columns("colCYrDil")
            Me._columncolPYrBas = MyBase.Columns("colPYrBas")
            Me._columncolPYrDil = MyBase.Columns("colPYrDil")
            Me._columncolExtra1 = MyBase.Columns("colExtra1")
            Me._columncolExtra2 = MyBase.Columns("colExtra2")
            Me._columncolExtra3 = MyBase.Columns("colExtra3")
            Me._columncolExtra4 = MyBase.Columns("colExtra4")
            Me._columncolExtra5 = MyBase.Columns("colExtra5")
            Me._columncolExtra6 = MyBase.Columns("colExtra6")
            Me._columncolExtra7 = MyBase.Columns("colExtra7")
            Me._columncolExtra8 = MyBase.Columns("colExtra8")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me._columncolReportDesc = New Global.System.Data.DataColumn("colReportDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolReportDesc)
            Me._columncolCYrBas = New Global.System.Data.DataColumn("colCYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolCYrBas)
            Me._columncolCYrDil = New Global.System.Data.DataColumn("colCYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolCYrDil)
            Me._columncolPYrBas = New Global.System.Data.DataColumn("colPYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolPYrBas)
            Me._columncolPYrDil = New Global.System.Data.DataColumn("colPYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolPYrDil)
            Me._columncolExtra1 = New Global.System.Data.DataColumn("colExtra1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra1)
            Me._columncolExtra2 = New Global.System.Data.DataColumn("colExtra2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra2)
            Me._columncolExtra3 = New Global.System.Data.DataColumn("colExtra3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra3)
            Me._columncolExtra4 = New Global.System.Data.DataColumn("colExtra4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra4)
            Me._columncolExtra5 = New Global.System.Data.DataColumn("colExtra5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra5)
            Me._columncolExtra6 = New Global.System.Data.DataColumn("colExtra6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra6)
            Me._columncolExtra7 = New Global.System.Data.DataColumn("colExtra7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra7)
            Me._columncolExtra8 = New Global.System.Data.DataColumn("colExtra8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._columncolExtra8)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewdtblOtherListingReportRow() As dtblOtherListingReportRow
            Return CType(Me.NewRow,dtblOtherListingReportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtblOtherListingReportRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtblOtherListingReportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtblOtherListingReportRowChangedEvent) Is Nothing) Then
                RaiseEvent dtblOtherListingReportRowChanged(Me, New dtblOtherListingReportRowChangeEvent(CType(e.Row,dtblOtherListingReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtblOtherListingReportRowChangingEvent) Is Nothing) Then
                RaiseEvent dtblOtherListingReportRowChanging(Me, New dtblOtherListingReportRowChangeEvent(CType(e.Row,dtblOtherListingReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtblOtherListingReportRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtblOtherListingReportRowDeleted(Me, New dtblOtherListingReportRowChangeEvent(CType(e.Row,dtblOtherListingReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtblOtherListingReportRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtblOtherListingReportRowDeleting(Me, New dtblOtherListingReportRowChangeEvent(CType(e.Row,dtblOtherListingReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtblOtherListingReportRow(ByVal row As dtblOtherListingReportRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As ds = New ds
            xs.Add(ds.GetSchemaSerializable)
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "dtblOtherListingReportDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class dtEPSRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtEPS As dtEPSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtEPS = CType(Me.Table,dtEPSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colReportDesc' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colCYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrBas' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colCYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colCYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colCYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colCYrDil' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colCYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrBas() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colPYrBasColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrBas' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colPYrBasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colPYrDil() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colPYrDilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colPYrDil' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colPYrDilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra1() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colExtra1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra1' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colExtra1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property colExtra2() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtEPS.colExtra2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'colExtra2' in table 'dtEPS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtEPS.colExtra2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolReportDescNull() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolReportDescNull()
            Me(Me.tabledtEPS.colReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colCYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrBasNull()
            Me(Me.tabledtEPS.colCYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolCYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colCYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolCYrDilNull()
            Me(Me.tabledtEPS.colCYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrBasNull() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colPYrBasColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrBasNull()
            Me(Me.tabledtEPS.colPYrBasColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolPYrDilNull() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colPYrDilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolPYrDilNull()
            Me(Me.tabledtEPS.colPYrDilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra1Null() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colExtra1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcolExtra1Null()
            Me(Me.tabledtEPS.colExtra1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscolExtra2Null() As Boolean
            Return Me.IsNull(Me.tabledtEPS.colExtra2Column)
        End Function
        
    End Class
    
End Class
