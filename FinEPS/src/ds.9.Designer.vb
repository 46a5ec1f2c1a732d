Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtOP2OrdResultDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtOP2OrdResultRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtOP2OrdResultRow
            Dim rowdtOP2OrdResultRow As dtOP2OrdResultRow = CType(Me.NewRow,dtOP2OrdResultRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtOP2OrdResultRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtOP2OrdResultRow)
            Return rowdtOP2OrdResultRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtOP2OrdResultDataTable = CType(MyBase.Clone,dtOP2OrdResultDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtOP2OrdResultDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columncolReportDesc = MyBase.Columns("colReportDesc")
            Me.columncolCYrBas = MyBase.Columns("colCYrBas")
            Me.columncolCYrDil = MyBase.Columns("colCYrDil")
            Me.columncolPYrBas = MyBase.Columns("colPYrBas")
            Me.columncolPYrDil = MyBase.Columns("colPYrDil")
            Me.columncolExtra1 = MyBase.Columns("colExtra1")
            Me.columncolExtra2 = MyBase.Columns("colExtra2")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columncolReportDesc = New Global.System.Data.DataColumn("colReportDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolReportDesc)
            Me.columncolCYrBas = New Global.System.Data.DataColumn("colCYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolCYrBas)
            Me.columncolCYrDil = New Global.System.Data.DataColumn("colCYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolCYrDil)
            Me.columncolPYrBas = New Global.System.Data.DataColumn("colPYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolPYrBas)
            Me.columncolPYrDil = New Global.System.Data.DataColumn("colPYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolPYrDil)
            Me.columncolExtra1 = New Global.System.Data.DataColumn("colExtra1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra1)
            Me.columncolExtra2 = New Global.System.Data.DataColumn("colExtra2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra2)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewdtOP2OrdResultRow() As dtOP2OrdResultRow
            Return CType(Me.NewRow,dtOP2OrdResultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtOP2OrdResultRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtOP2OrdResultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent dtOP2OrdResultRowChanged(Me, New dtOP2OrdResultRowChangeEvent(CType(e.Row,dtOP2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent dtOP2OrdResultRowChanging(Me, New dtOP2OrdResultRowChangeEvent(CType(e.Row,dtOP2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent dtOP2OrdResultRowDeleted(Me, New dtOP2OrdResultRowChangeEvent(CType(e.Row,dtOP2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent dtOP2OrdResultRowDeleting(Me, New dtOP2OrdResultRowChangeEvent(CType(e.Row,dtOP2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtOP2OrdResultRow(ByVal row As dtOP2OrdResultRow)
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
            attribute2.FixedValue = "dtOP2OrdResultDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class dtWR2OrdResultDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columncolReportDesc As Global.System.Data.DataColumn
        
        Private columncolCYrBas As Global.System.Data.DataColumn
        
        Private columncolCYrDil As Global.System.Data.DataColumn
        
        Private columncolPYrBas As Global.System.Data.DataColumn
        
        Private columncolPYrDil As Global.System.Data.DataColumn
        
        Private columncolExtra1 As Global.System.Data.DataColumn
        
        Private columncolExtra2 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "dtWR2OrdResult"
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
                Return Me.columncolReportDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolCYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolCYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolPYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolPYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra2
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtWR2OrdResultRow
            Get
                Return CType(Me.Rows(index),dtWR2OrdResultRow)
            End Get
        End Property
        
        Public Event dtWR2OrdResultRowChanging As dtWR2OrdResultRowChangeEventHandler
        
        Public Event dtWR2OrdResultRowChanged As dtWR2OrdResultRowChangeEventHandler
        
        Public Event dtWR2OrdResultRowDeleting As dtWR2OrdResultRowChangeEventHandler
        
        Public Event dtWR2OrdResultRowDeleted As dtWR2OrdResultRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtWR2OrdResultRow(ByVal row As dtWR2OrdResultRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtWR2OrdResultRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtWR2OrdResultRow
            Dim rowdtWR2OrdResultRow As dtWR2OrdResultRow = CType(Me.NewRow,dtWR2OrdResultRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtWR2OrdResultRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtWR2OrdResultRow)
            Return rowdtWR2OrdResultRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtWR2OrdResultDataTable = CType(MyBase.Clone,dtWR2OrdResultDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtWR2OrdResultDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columncolReportDesc = MyBase.Columns("colReportDesc")
            Me.columncolCYrBas = MyBase.Columns("colCYrBas")
            Me.columncolCYrDil = MyBase.Columns("colCYrDil")
            Me.columncolPYrBas = MyBase.Columns("colPYrBas")
            Me.columncolPYrDil = MyBase.Columns("colPYrDil")
            Me.columncolExtra1 = MyBase.Columns("colExtra1")
            Me.columncolExtra2 = MyBase.Columns("colExtra2")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columncolReportDesc = New Global.System.Data.DataColumn("colReportDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolReportDesc)
            Me.columncolCYrBas = New Global.System.Data.DataColumn("colCYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolCYrBas)
            Me.columncolCYrDil = New Global.System.Data.DataColumn("colCYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolCYrDil)
            Me.columncolPYrBas = New Global.System.Data.DataColumn("colPYrBas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolPYrBas)
            Me.columncolPYrDil = New Global.System.Data.DataColumn("colPYrDil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolPYrDil)
            Me.columncolExtra1 = New Global.System.Data.DataColumn("colExtra1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra1)
            Me.columncolExtra2 = New Global.System.Data.DataColumn("colExtra2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra2)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewdtWR2OrdResultRow() As dtWR2OrdResultRow
            Return CType(Me.NewRow,dtWR2OrdResultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtWR2OrdResultRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtWR2OrdResultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent dtWR2OrdResultRowChanged(Me, New dtWR2OrdResultRowChangeEvent(CType(e.Row,dtWR2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent dtWR2OrdResultRowChanging(Me, New dtWR2OrdResultRowChangeEvent(CType(e.Row,dtWR2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent dtWR2OrdResultRowDeleted(Me, New dtWR2OrdResultRowChangeEvent(CType(e.Row,dtWR2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent dtWR2OrdResultRowDeleting(Me, New dtWR2OrdResultRowChangeEvent(CType(e.Row,dtWR2OrdResultRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtWR2OrdResultRow(ByVal row As dtWR2OrdResultRow)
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
            attribute2.FixedValue = "dtWR2OrdResultDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class dtPFPSAdDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columncolReportDesc As Global.System.Data.DataColumn
        
        Private columncolCYrBas As Global.System.Data.DataColumn
        
        Private columncolCYrDil As Global.System.Data.DataColumn
        
        Private columncolPYrBas As Global.System.Data.DataColumn
        
        Private columncolPYrDil As Global.System.Data.DataColumn
        
        Private columncolExtra1 As Global.System.Data.DataColumn
        
        Private columncolExtra2 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "dtPFPSAd"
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
                Return Me.columncolReportDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolCYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colCYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolCYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrBasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolPYrBas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colPYrDilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolPYrDil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra2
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtPFPSAdRow
            Get
                Return CType(Me.Rows(index),dtPFPSAdRow)
            End Get
        End Property
        
        Public Event dtPFPSAdRowChanging As dtPFPSAdRowChangeEventHandler
        
        Public Event dtPFPSAdRowChanged As dtPFPSAdRowChangeEventHandler
        
    End Class
    
End Class
