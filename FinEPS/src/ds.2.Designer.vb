Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabledtEPS = CType(MyBase.Tables("dtEPS"),dtEPSDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtEPS) Is Nothing) Then
                Me.tabledtEPS.InitVars
            End If
        End If
        Me.tabledtProfit = CType(MyBase.Tables("dtProfit"),dtProfitDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtProfit) Is Nothing) Then
                Me.tabledtProfit.InitVars
            End If
        End If
        Me.tabledtShares = CType(MyBase.Tables("dtShares"),dtSharesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtShares) Is Nothing) Then
                Me.tabledtShares.InitVars
            End If
        End If
        Me.tabledtFMP = CType(MyBase.Tables("dtFMP"),dtFMPDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtFMP) Is Nothing) Then
                Me.tabledtFMP.InitVars
            End If
        End If
        Me.tabledtShareBuyBackResult = CType(MyBase.Tables("dtShareBuyBackResult"),dtShareBuyBackResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtShareBuyBackResult) Is Nothing) Then
                Me.tabledtShareBuyBackResult.InitVars
            End If
        End If
        Me.tabledtBonusResult = CType(MyBase.Tables("dtBonusResult"),dtBonusResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtBonusResult) Is Nothing) Then
                Me.tabledtBonusResult.InitVars
            End If
        End If
        Me.tabledtRightsResult = CType(MyBase.Tables("dtRightsResult"),dtRightsResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtRightsResult) Is Nothing) Then
                Me.tabledtRightsResult.InitVars
            End If
        End If
        Me.tabledtShareSplitResult = CType(MyBase.Tables("dtShareSplitResult"),dtShareSplitResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtShareSplitResult) Is Nothing) Then
                Me.tabledtShareSplitResult.InitVars
            End If
        End If
        Me.tabledtRShareSplitResult = CType(MyBase.Tables("dtRShareSplitResult"),dtRShareSplitResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtRShareSplitResult) Is Nothing) Then
                Me.tabledtRShareSplitResult.InitVars
            End If
        End If
        Me.tabledtBizAcq = CType(MyBase.Tables("dtBizAcq"),dtBizAcqDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtBizAcq) Is Nothing) Then
                Me.tabledtBizAcq.InitVars
            End If
        End If
        Me.tabledtContIsu = CType(MyBase.Tables("dtContIsu"),dtContIsuDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtContIsu) Is Nothing) Then
                Me.tabledtContIsu.InitVars
            End If
        End If
        Me.tabledtLS2OrdResult = CType(MyBase.Tables("dtLS2OrdResult"),dtLS2OrdResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtLS2OrdResult) Is Nothing) Then
                Me.tabledtLS2OrdResult.InitVars
            End If
        End If
        Me.tabledtOP2OrdResult = CType(MyBase.Tables("dtOP2OrdResult"),dtOP2OrdResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtOP2OrdResult) Is Nothing) Then
                Me.tabledtOP2OrdResult.InitVars
            End If
        End If
        Me.tabledtWR2OrdResult = CType(MyBase.Tables("dtWR2OrdResult"),dtWR2OrdResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtWR2OrdResult) Is Nothing) Then
                Me.tabledtWR2OrdResult.InitVars
            End If
        End If
        Me.tabledtPFPSAd = CType(MyBase.Tables("dtPFPSAd"),dtPFPSAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtPFPSAd) Is Nothing) Then
                Me.tabledtPFPSAd.InitVars
            End If
        End If
        Me.tabledtPFFLAd = CType(MyBase.Tables("dtPFFLAd"),dtPFFLAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtPFFLAd) Is Nothing) Then
                Me.tabledtPFFLAd.InitVars
            End If
        End If
        Me.tabledtLSFLAd = CType(MyBase.Tables("dtLSFLAd"),dtLSFLAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtLSFLAd) Is Nothing) Then
                Me.tabledtLSFLAd.InitVars
            End If
        End If
        Me.tabledtOPPSAd = CType(MyBase.Tables("dtOPPSAd"),dtOPPSAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtOPPSAd) Is Nothing) Then
                Me.tabledtOPPSAd.InitVars
            End If
        End If
        Me.tabledtOPFLAd = CType(MyBase.Tables("dtOPFLAd"),dtOPFLAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtOPFLAd) Is Nothing) Then
                Me.tabledtOPFLAd.InitVars
            End If
        End If
        Me.tabledtWRPSAd = CType(MyBase.Tables("dtWRPSAd"),dtWRPSAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtWRPSAd) Is Nothing) Then
                Me.tabledtWRPSAd.InitVars
            End If
        End If
        Me.tabledtWRFLAd = CType(MyBase.Tables("dtWRFLAd"),dtWRFLAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtWRFLAd) Is Nothing) Then
                Me.tabledtWRFLAd.InitVars
            End If
        End If
        Me.tabledtP2OrdResult = CType(MyBase.Tables("dtP2OrdResult"),dtP2OrdResultDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtP2OrdResult) Is Nothing) Then
                Me.tabledtP2OrdResult.InitVars
            End If
        End If
        Me.tabledtLSPSAd = CType(MyBase.Tables("dtLSPSAd"),dtLSPSAdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtLSPSAd) Is Nothing) Then
                Me.tabledtLSPSAd.InitVars
            End If
        End If
        Me.tabledtRank = CType(MyBase.Tables("dtRank"),dtRankDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtRank) Is Nothing) Then
                Me.tabledtRank.InitVars
            End If
        End If
        Me.tabledtMarketPrice = CType(MyBase.Tables("dtMarketPrice"),dtMarketPriceDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtMarketPrice) Is Nothing) Then
                Me.tabledtMarketPrice.InitVars
            End If
        End If
        Me.tabledtblMovementReport = CType(MyBase.Tables("dtblMovementReport"),dtblMovementReportDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtblMovementReport) Is Nothing) Then
                Me.tabledtblMovementReport.InitVars
            End If
        End If
        Me.tabledtblExerciseReport = CType(MyBase.Tables("dtblExerciseReport"),dtblExerciseReportDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtblExerciseReport) Is Nothing) Then
                Me.tabledtblExerciseReport.InitVars
            End If
        End If
        Me.tabledtAvrMrkPrice = CType(MyBase.Tables("dtAvrMrkPrice"),dtAvrMrkPriceDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtAvrMrkPrice) Is Nothing) Then
                Me.tabledtAvrMrkPrice.InitVars
            End If
        End If
        Me.tabledtblOtherListingReport = CType(MyBase.Tables("dtblOtherListingReport"),dtblOtherListingReportDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtblOtherListingReport) Is Nothing) Then
                Me.tabledtblOtherListingReport.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "ds"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabledtEPS = New dtEPSDataTable
        MyBase.Tables.Add(Me.tabledtEPS)
        Me.tabledtProfit = New dtProfitDataTable
        MyBase.Tables.Add(Me.tabledtProfit)
        Me.tabledtShares = New dtSharesDataTable
        MyBase.Tables.Add(Me.tabledtShares)
        Me.tabledtFMP = New dtFMPDataTable
        MyBase.Tables.Add(Me.tabledtFMP)
        Me.tabledtShareBuyBackResult = New dtShareBuyBackResultDataTable
        MyBase.Tables.Add(Me.tabledtShareBuyBackResult)
        Me.tabledtBonusResult = New dtBonusResultDataTable
        MyBase.Tables.Add(Me.tabledtBonusResult)
        Me.tabledtRightsResult = New dtRightsResultDataTable
        MyBase.Tables.Add(Me.tabledtRightsResult)
        Me.tabledtShareSplitResult = New dtShareSplitResultDataTable
        MyBase.Tables.Add(Me.tabledtShareSplitResult)
        Me.tabledtRShareSplitResult = New dtRShareSplitResultDataTable
        MyBase.Tables.Add(Me.tabledtRShareSplitResult)
        Me.tabledtBizAcq = New dtBizAcqDataTable
        MyBase.Tables.Add(Me.tabledtBizAcq)
        Me.tabledtContIsu = New dtContIsuDataTable
        MyBase.Tables.Add(Me.tabledtContIsu)
        Me.tabledtLS2OrdResult = New dtLS2OrdResultDataTable
        MyBase.Tables.Add(Me.tabledtLS2OrdResult)
        Me.tabledtOP2OrdResult = New dtOP2OrdResultDataTable
        MyBase.Tables.Add(Me.tabledtOP2OrdResult)
        Me.tabledtWR2OrdResult = New dtWR2OrdResultDataTable
        MyBase.Tables.Add(Me.tabledtWR2OrdResult)
        Me.tabledtPFPSAd = New dtPFPSAdDataTable
        MyBase.Tables.Add(Me.tabledtPFPSAd)
        Me.tabledtPFFLAd = New dtPFFLAdDataTable
        MyBase.Tables.Add(Me.tabledtPFFLAd)
        Me.tabledtLSFLAd = New dtLSFLAdDataTable
        MyBase.Tables.Add(Me.tabledtLSFLAd)
        Me.tabledtOPPSAd = New dtOPPSAdDataTable
        MyBase.Tables.Add(Me.tabledtOPPSAd)
        Me.tabledtOPFLAd = New dtOPFLAdDataTable
        MyBase.Tables.Add(Me.tabledtOPFLAd)
        Me.tabledtWRPSAd = New dtWRPSAdDataTable
        MyBase.Tables.Add(Me.tabledtWRPSAd)
        Me.tabledtWRFLAd = New dtWRFLAdDataTable
        MyBase.Tables.Add(Me.tabledtWRFLAd)
        Me.tabledtP2OrdResult = New dtP2OrdResultDataTable
        MyBase.Tables.Add(Me.tabledtP2OrdResult)
        Me.tabledtLSPSAd = New dtLSPSAdDataTable
        MyBase.Tables.Add(Me.tabledtLSPSAd)
        Me.tabledtRank = New dtRankDataTable
        MyBase.Tables.Add(Me.tabledtRank)
        Me.tabledtMarketPrice = New dtMarketPriceDataTable
        MyBase.Tables.Add(Me.tabledtMarketPrice)
        Me.tabledtblMovementReport = New dtblMovementReportDataTable
        MyBase.Tables.Add(Me.tabledtblMovementReport)
        Me.tabledtblExerciseReport = New dtblExerciseReportDataTable
        MyBase.Tables.Add(Me.tabledtblExerciseReport)
        Me.tabledtAvrMrkPrice = New dtAvrMrkPriceDataTable
        MyBase.Tables.Add(Me.tabledtAvrMrkPrice)
        Me.tabledtblOtherListingReport = New dtblOtherListingReportDataTable
        MyBase.Tables.Add(Me.tabledtblOtherListingReport)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtEPS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtProfit() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtShares() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtFMP() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtShareBuyBackResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtBonusResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtRightsResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtShareSplitResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtRShareSplitResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtBizAcq() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtContIsu() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtLS2OrdResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtOP2OrdResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtWR2OrdResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtPFPSAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtPFFLAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtLSFLAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtOPPSAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtOPFLAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtWRPSAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtWRFLAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtP2OrdResult() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtLSPSAd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtRank() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtMarketPrice() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtblMovementReport() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtblExerciseReport() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtAvrMrkPrice() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializedtblOtherListingReport() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As ds = New ds
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        xs.Add(ds.GetSchemaSerializable)
        Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any1.Namespace = ds.Namespace
        sequence.Items.Add(any1)
        type.Particle = sequence
        Return type
    End Function
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class dtEPSDataTable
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
            Me.TableName = "dtEPS"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtEPSRow
            Get
                Return CType(Me.Rows(index),dtEPSRow)
            End Get
        End Property
        
        Public Event dtEPSRowChanging As dtEPSRowChangeEventHandler
        
        Public Event dtEPSRowChanged As dtEPSRowChangeEventHandler
        
        Public Event dtEPSRowDeleting As dtEPSRowChangeEventHandler
        
        Public Event dtEPSRowDeleted As dtEPSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AdddtEPSRow(ByVal row As dtEPSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AdddtEPSRow(ByVal colReportDesc As String, ByVal colCYrBas As String, ByVal colCYrDil As String, ByVal colPYrBas As String, ByVal colPYrDil As String, ByVal colExtra1 As String, ByVal colExtra2 As String) As dtEPSRow
            Dim rowdtEPSRow As dtEPSRow = CType(Me.NewRow,dtEPSRow)
            Dim columnValuesArray() As Object = New Object() {colReportDesc, colCYrBas, colCYrDil, colPYrBas, colPYrDil, colExtra1, colExtra2}
            rowdtEPSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtEPSRow)
            Return rowdtEPSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtEPSDataTable = CType(MyBase.Clone,dtEPSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtEPSDataTable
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
        Public Function NewdtEPSRow() As dtEPSRow
            Return CType(Me.NewRow,dtEPSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtEPSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtEPSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent dtEPSRowChanged(Me, New dtEPSRowChangeEvent(CType(e.Row,dtEPSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent dtEPSRowChanging(Me, New dtEPSRowChangeEvent(CType(e.Row,dtEPSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent dtEPSRowDeleted(Me, New dtEPSRowChangeEvent(CType(e.Row,dtEPSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent dtEPSRowDeleting(Me, New dtEPSRowChangeEvent(CType(e.Row,dtEPSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovedtEPSRow(ByVal row As dtEPSRow)
            Me.Rows.Remove(row)
        End Sub
    End Class
    
End Class
