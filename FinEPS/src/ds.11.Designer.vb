Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class dtOPPSAdDataTable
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
            Me.TableName = "dtOPPSAd"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtOPPSAdRow
            Get
                Return CType(Me.Rows(index),dtOPPSAdRow)
            End Get
        End Property
        
        Public Event dtOPPSAdRowChanging As dtOPPSAdRowChangeEventHandler
        
        Public Event dtOPPSAdRowChanged As dtOPPSAdRowChangeEventHandler
        
        Public Event dtOPPSAdRowDeleting As dtOPPSAdRowChangeEventHandler
        
        Public Event dtOPPSAdRowDeleted As dtOPPSAdRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtOPPSAdRow(ByVal row As dtOPPSAdRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtOPPSAdRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtOPPSAdRow
            Dim rowdtOPPSAdRow As dtOPPSAdRow = CType(Me.NewRow,dtOPPSAdRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtOPPSAdRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtOPPSAdRow)
            Return rowdtOPPSAdRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtOPPSAdDataTable = CType(MyBase.Clone,dtOPPSAdDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtOPPSAdDataTable()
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
        Public Function NewdtOPPSAdRow() As dtOPPSAdRow
            Return CType(Me.NewRow,dtOPPSAdRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtOPPSAdRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtOPPSAdRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtOPPSAdRowChangedEvent) Is Nothing) Then
                RaiseEvent dtOPPSAdRowChanged(Me, New dtOPPSAdRowChangeEvent(CType(e.Row,dtOPPSAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtOPPSAdRowChangingEvent) Is Nothing) Then
                RaiseEvent dtOPPSAdRowChanging(Me, New dtOPPSAdRowChangeEvent(CType(e.Row,dtOPPSAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtOPPSAdRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtOPPSAdRowDeleted(Me, New dtOPPSAdRowChangeEvent(CType(e.Row,dtOPPSAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtOPPSAdRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtOPPSAdRowDeleting(Me, New dtOPPSAdRowChangeEvent(CType(e.Row,dtOPPSAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtOPPSAdRow(ByVal row As dtOPPSAdRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As ds = New ds()
            xs.Add(ds.GetSchemaSerializable)
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "dtOPPSAdDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    Partial Public Class dtLSFLAdDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event dtLSFLAdRowChanged As dtLSFLAdRowChangeEventHandler
        
        Public Event dtLSFLAdRowDeleting As dtLSFLAdRowChangeEventHandler
        
        Public Event dtLSFLAdRowDeleted As dtLSFLAdRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtLSFLAdRow(ByVal row As dtLSFLAdRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtLSFLAdRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtLSFLAdRow
            Dim rowdtLSFLAdRow As dtLSFLAdRow = CType(Me.NewRow,dtLSFLAdRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtLSFLAdRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtLSFLAdRow)
            Return rowdtLSFLAdRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtLSFLAdDataTable = CType(MyBase.Clone,dtLSFLAdDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtLSFLAdDataTable()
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
        Public Function NewdtLSFLAdRow() As dtLSFLAdRow
            Return CType(Me.NewRow,dtLSFLAdRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtLSFLAdRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtLSFLAdRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtLSFLAdRowChangedEvent) Is Nothing) Then
                RaiseEvent dtLSFLAdRowChanged(Me, New dtLSFLAdRowChangeEvent(CType(e.Row,dtLSFLAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtLSFLAdRowChangingEvent) Is Nothing) Then
                RaiseEvent dtLSFLAdRowChanging(Me, New dtLSFLAdRowChangeEvent(CType(e.Row,dtLSFLAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtLSFLAdRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtLSFLAdRowDeleted(Me, New dtLSFLAdRowChangeEvent(CType(e.Row,dtLSFLAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtLSFLAdRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtLSFLAdRowDeleting(Me, New dtLSFLAdRowChangeEvent(CType(e.Row,dtLSFLAdRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtLSFLAdRow(ByVal row As dtLSFLAdRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As ds = New ds()
            xs.Add(ds.GetSchemaSerializable)
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "dtLSFLAdDataTable"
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
    Partial Public Class dtOPFLAdDataTable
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
            Me.TableName = "dtOPFLAd"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtOPFLAdRow
            Get
                Return CType(Me.Rows(index),dtOPFLAdRow)
            End Get
        End Property
    End Class
    
End Class
