Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtMarketPriceDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtMarketPriceRow
            Get
                Return CType(Me.Rows(index),dtMarketPriceRow)
            End Get
        End Property
        
        Public Event dtMarketPriceRowChanging As dtMarketPriceRowChangeEventHandler
        
        Public Event dtMarketPriceRowChanged As dtMarketPriceRowChangeEventHandler
        
        Public Event dtMarketPriceRowDeleting As dtMarketPriceRowChangeEventHandler
        
        Public Event dtMarketPriceRowDeleted As dtMarketPriceRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtMarketPriceRow(ByVal row As dtMarketPriceRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtMarketPriceRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtMarketPriceRow
            Dim rowdtMarketPriceRow As dtMarketPriceRow = CType(Me.NewRow,dtMarketPriceRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtMarketPriceRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtMarketPriceRow)
            Return rowdtMarketPriceRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtMarketPriceDataTable = CType(MyBase.Clone,dtMarketPriceDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtMarketPriceDataTable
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
        Public Function NewdtMarketPriceRow() As dtMarketPriceRow
            Return CType(Me.NewRow,dtMarketPriceRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtMarketPriceRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtMarketPriceRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtMarketPriceRowChangedEvent) Is Nothing) Then
                RaiseEvent dtMarketPriceRowChanged(Me, New dtMarketPriceRowChangeEvent(CType(e.Row,dtMarketPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtMarketPriceRowChangingEvent) Is Nothing) Then
                RaiseEvent dtMarketPriceRowChanging(Me, New dtMarketPriceRowChangeEvent(CType(e.Row,dtMarketPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtMarketPriceRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtMarketPriceRowDeleted(Me, New dtMarketPriceRowChangeEvent(CType(e.Row,dtMarketPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtMarketPriceRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtMarketPriceRowDeleting(Me, New dtMarketPriceRowChangeEvent(CType(e.Row,dtMarketPriceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtMarketPriceRow(ByVal row As dtMarketPriceRow)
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
            attribute2.FixedValue = "dtMarketPriceDataTable"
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
    Partial Public Class dtblMovementReportDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columncolReportDesc As Global.System.Data.DataColumn
        
        Private columncolCYrBas As Global.System.Data.DataColumn
        
        Private columncolCYrDil As Global.System.Data.DataColumn
        
        Private columncolPYrBas As Global.System.Data.DataColumn
        
        Private columncolPYrDil As Global.System.Data.DataColumn
        
        Private columncolExtra1 As Global.System.Data.DataColumn
        
        Private columncolExtra2 As Global.System.Data.DataColumn
        
        Private columncolExtra3 As Global.System.Data.DataColumn
        
        Private columncolExtra4 As Global.System.Data.DataColumn
        
        Private columncolExtra5 As Global.System.Data.DataColumn
        
        Private columncolExtra6 As Global.System.Data.DataColumn
        
        Private columncolExtra7 As Global.System.Data.DataColumn
        
        Private columncolExtra8 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "dtblMovementReport"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property colExtra8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolExtra8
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtblMovementReportRow
            Get
                Return CType(Me.Rows(index),dtblMovementReportRow)
            End Get
        End Property
        
        Public Event dtblMovementReportRowChanging As dtblMovementReportRowChangeEventHandler
        
        Public Event dtblMovementReportRowChanged As dtblMovementReportRowChangeEventHandler
        
        Public Event dtblMovementReportRowDeleting As dtblMovementReportRowChangeEventHandler
        
        Public Event dtblMovementReportRowDeleted As dtblMovementReportRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtblMovementReportRow(ByVal row As dtblMovementReportRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtblMovementReportRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String, ByVal colExtra3 As String, ByVal colExtra4 As String, ByVal colExtra5 As String, ByVal colExtra6 As String, ByVal colExtra7 As String, ByVal colExtra8 As String) As dtblMovementReportRow
            Dim rowdtblMovementReportRow As dtblMovementReportRow = CType(Me.NewRow,dtblMovementReportRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2, colExtra3, colExtra4, colExtra5, colExtra6, colExtra7, colExtra8}
            rowdtblMovementReportRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtblMovementReportRow)
            Return rowdtblMovementReportRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtblMovementReportDataTable = CType(MyBase.Clone,dtblMovementReportDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtblMovementReportDataTable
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
            Me.columncolExtra3 = MyBase.Columns("colExtra3")
            Me.columncolExtra4 = MyBase.Columns("colExtra4")
            Me.columncolExtra5 = MyBase.Columns("colExtra5")
            Me.columncolExtra6 = MyBase.Columns("colExtra6")
            Me.columncolExtra7 = MyBase.Columns("colExtra7")
            Me.columncolExtra8 = MyBase.Columns("colExtra8")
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
            Me.columncolExtra3 = New Global.System.Data.DataColumn("colExtra3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra3)
            Me.columncolExtra4 = New Global.System.Data.DataColumn("colExtra4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra4)
            Me.columncolExtra5 = New Global.System.Data.DataColumn("colExtra5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra5)
            Me.columncolExtra6 = New Global.System.Data.DataColumn("colExtra6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra6)
            Me.columncolExtra7 = New Global.System.Data.DataColumn("colExtra7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra7)
            Me.columncolExtra8 = New Global.System.Data.DataColumn("colExtra8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolExtra8)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewdtblMovementReportRow() As dtblMovementReportRow
            Return CType(Me.NewRow,dtblMovementReportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtblMovementReportRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtblMovementReportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtblMovementReportRowChangedEvent) Is Nothing) Then
                RaiseEvent dtblMovementReportRowChanged(Me, New dtblMovementReportRowChangeEvent(CType(e.Row,dtblMovementReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtblMovementReportRowChangingEvent) Is Nothing) Then
                RaiseEvent dtblMovementReportRowChanging(Me, New dtblMovementReportRowChangeEvent(CType(e.Row,dtblMovementReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtblMovementReportRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtblMovementReportRowDeleted(Me, New dtblMovementReportRowChangeEvent(CType(e.Row,dtblMovementReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtblMovementReportRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtblMovementReportRowDeleting(Me, New dtblMovementReportRowChangeEvent(CType(e.Row,dtblMovementReportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtblMovementReportRow(ByVal row As dtblMovementReportRow)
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
            attribute2.FixedValue = "dtblMovementReportDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
End Class
