'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("ds"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Private tabledtEPS As dtEPSDataTable
    
    Private tabledtProfit As dtProfitDataTable
    
    Private tabledtShares As dtSharesDataTable
    
    Private tabledtFMP As dtFMPDataTable
    
    Private tabledtShareBuyBackResult As dtShareBuyBackResultDataTable
    
    Private tabledtBonusResult As dtBonusResultDataTable
    
    Private tabledtRightsResult As dtRightsResultDataTable
    
    Private tabledtShareSplitResult As dtShareSplitResultDataTable
    
    Private tabledtRShareSplitResult As dtRShareSplitResultDataTable
    
    Private tabledtBizAcq As dtBizAcqDataTable
    
    Private tabledtContIsu As dtContIsuDataTable
    
    Private tabledtLS2OrdResult As dtLS2OrdResultDataTable
    
    Private tabledtOP2OrdResult As dtOP2OrdResultDataTable
    
    Private tabledtWR2OrdResult As dtWR2OrdResultDataTable
    
    Private tabledtPFPSAd As dtPFPSAdDataTable
    
    Private tabledtPFFLAd As dtPFFLAdDataTable
    
    Private tabledtLSFLAd As dtLSFLAdDataTable
    
    Private tabledtOPPSAd As dtOPPSAdDataTable
    
    Private tabledtOPFLAd As dtOPFLAdDataTable
    
    Private tabledtWRPSAd As dtWRPSAdDataTable
    
    Private tabledtWRFLAd As dtWRFLAdDataTable
    
    Private tabledtP2OrdResult As dtP2OrdResultDataTable
    
    Private tabledtLSPSAd As dtLSPSAdDataTable
    
    Private tabledtRank As dtRankDataTable
    
    Private tabledtMarketPrice As dtMarketPriceDataTable
    
    Private tabledtblMovementReport As dtblMovementReportDataTable
    
    Private tabledtblExerciseReport As dtblExerciseReportDataTable
    
    Private tabledtAvrMrkPrice As dtAvrMrkPriceDataTable
    
    Private tabledtblOtherListingReport As dtblOtherListingReportDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("dtEPS")) Is Nothing) Then
                MyBase.Tables.Add(New dtEPSDataTable(ds.Tables("dtEPS")))
            End If
            If (Not (ds.Tables("dtProfit")) Is Nothing) Then
                MyBase.Tables.Add(New dtProfitDataTable(ds.Tables("dtProfit")))
            End If
            If (Not (ds.Tables("dtShares")) Is Nothing) Then
                MyBase.Tables.Add(New dtSharesDataTable(ds.Tables("dtShares")))
            End If
            If (Not (ds.Tables("dtFMP")) Is Nothing) Then
                MyBase.Tables.Add(New dtFMPDataTable(ds.Tables("dtFMP")))
            End If
            If (Not (ds.Tables("dtShareBuyBackResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtShareBuyBackResultDataTable(ds.Tables("dtShareBuyBackResult")))
            End If
            If (Not (ds.Tables("dtBonusResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtBonusResultDataTable(ds.Tables("dtBonusResult")))
            End If
            If (Not (ds.Tables("dtRightsResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtRightsResultDataTable(ds.Tables("dtRightsResult")))
            End If
            If (Not (ds.Tables("dtShareSplitResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtShareSplitResultDataTable(ds.Tables("dtShareSplitResult")))
            End If
            If (Not (ds.Tables("dtRShareSplitResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtRShareSplitResultDataTable(ds.Tables("dtRShareSplitResult")))
            End If
            If (Not (ds.Tables("dtBizAcq")) Is Nothing) Then
                MyBase.Tables.Add(New dtBizAcqDataTable(ds.Tables("dtBizAcq")))
            End If
            If (Not (ds.Tables("dtContIsu")) Is Nothing) Then
                MyBase.Tables.Add(New dtContIsuDataTable(ds.Tables("dtContIsu")))
            End If
            If (Not (ds.Tables("dtLS2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtLS2OrdResultDataTable(ds.Tables("dtLS2OrdResult")))
            End If
            If (Not (ds.Tables("dtOP2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtOP2OrdResultDataTable(ds.Tables("dtOP2OrdResult")))
            End If
            If (Not (ds.Tables("dtWR2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtWR2OrdResultDataTable(ds.Tables("dtWR2OrdResult")))
            End If
            If (Not (ds.Tables("dtPFPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtPFPSAdDataTable(ds.Tables("dtPFPSAd")))
            End If
            If (Not (ds.Tables("dtPFFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtPFFLAdDataTable(ds.Tables("dtPFFLAd")))
            End If
            If (Not (ds.Tables("dtLSFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtLSFLAdDataTable(ds.Tables("dtLSFLAd")))
            End If
            If (Not (ds.Tables("dtOPPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtOPPSAdDataTable(ds.Tables("dtOPPSAd")))
            End If
            If (Not (ds.Tables("dtOPFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtOPFLAdDataTable(ds.Tables("dtOPFLAd")))
            End If
            If (Not (ds.Tables("dtWRPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtWRPSAdDataTable(ds.Tables("dtWRPSAd")))
            End If
            If (Not (ds.Tables("dtWRFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtWRFLAdDataTable(ds.Tables("dtWRFLAd")))
            End If
            If (Not (ds.Tables("dtP2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtP2OrdResultDataTable(ds.Tables("dtP2OrdResult")))
            End If
            If (Not (ds.Tables("dtLSPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtLSPSAdDataTable(ds.Tables("dtLSPSAd")))
            End If
            If (Not (ds.Tables("dtRank")) Is Nothing) Then
                MyBase.Tables.Add(New dtRankDataTable(ds.Tables("dtRank")))
            End If
            If (Not (ds.Tables("dtMarketPrice")) Is Nothing) Then
                MyBase.Tables.Add(New dtMarketPriceDataTable(ds.Tables("dtMarketPrice")))
            End If
            If (Not (ds.Tables("dtblMovementReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblMovementReportDataTable(ds.Tables("dtblMovementReport")))
            End If
            If (Not (ds.Tables("dtblExerciseReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblExerciseReportDataTable(ds.Tables("dtblExerciseReport")))
            End If
            If (Not (ds.Tables("dtAvrMrkPrice")) Is Nothing) Then
                MyBase.Tables.Add(New dtAvrMrkPriceDataTable(ds.Tables("dtAvrMrkPrice")))
            End If
            If (Not (ds.Tables("dtblOtherListingReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblOtherListingReportDataTable(ds.Tables("dtblOtherListingReport")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtEPS() As dtEPSDataTable
        Get
            Return Me.tabledtEPS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtProfit() As dtProfitDataTable
        Get
            Return Me.tabledtProfit
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtShares() As dtSharesDataTable
        Get
            Return Me.tabledtShares
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtFMP() As dtFMPDataTable
        Get
            Return Me.tabledtFMP
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtShareBuyBackResult() As dtShareBuyBackResultDataTable
        Get
            Return Me.tabledtShareBuyBackResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtBonusResult() As dtBonusResultDataTable
        Get
            Return Me.tabledtBonusResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtRightsResult() As dtRightsResultDataTable
        Get
            Return Me.tabledtRightsResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtShareSplitResult() As dtShareSplitResultDataTable
        Get
            Return Me.tabledtShareSplitResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtRShareSplitResult() As dtRShareSplitResultDataTable
        Get
            Return Me.tabledtRShareSplitResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtBizAcq() As dtBizAcqDataTable
        Get
            Return Me.tabledtBizAcq
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtContIsu() As dtContIsuDataTable
        Get
            Return Me.tabledtContIsu
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtLS2OrdResult() As dtLS2OrdResultDataTable
        Get
            Return Me.tabledtLS2OrdResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtOP2OrdResult() As dtOP2OrdResultDataTable
        Get
            Return Me.tabledtOP2OrdResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtWR2OrdResult() As dtWR2OrdResultDataTable
        Get
            Return Me.tabledtWR2OrdResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtPFPSAd() As dtPFPSAdDataTable
        Get
            Return Me.tabledtPFPSAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtPFFLAd() As dtPFFLAdDataTable
        Get
            Return Me.tabledtPFFLAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtLSFLAd() As dtLSFLAdDataTable
        Get
            Return Me.tabledtLSFLAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtOPPSAd() As dtOPPSAdDataTable
        Get
            Return Me.tabledtOPPSAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtOPFLAd() As dtOPFLAdDataTable
        Get
            Return Me.tabledtOPFLAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtWRPSAd() As dtWRPSAdDataTable
        Get
            Return Me.tabledtWRPSAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtWRFLAd() As dtWRFLAdDataTable
        Get
            Return Me.tabledtWRFLAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtP2OrdResult() As dtP2OrdResultDataTable
        Get
            Return Me.tabledtP2OrdResult
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtLSPSAd() As dtLSPSAdDataTable
        Get
            Return Me.tabledtLSPSAd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtRank() As dtRankDataTable
        Get
            Return Me.tabledtRank
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtMarketPrice() As dtMarketPriceDataTable
        Get
            Return Me.tabledtMarketPrice
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtblMovementReport() As dtblMovementReportDataTable
        Get
            Return Me.tabledtblMovementReport
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtblExerciseReport() As dtblExerciseReportDataTable
        Get
            Return Me.tabledtblExerciseReport
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtAvrMrkPrice() As dtAvrMrkPriceDataTable
        Get
            Return Me.tabledtAvrMrkPrice
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property dtblOtherListingReport() As dtblOtherListingReportDataTable
        Get
            Return Me.tabledtblOtherListingReport
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As ds = CType(MyBase.Clone,ds)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("dtEPS")) Is Nothing) Then
                MyBase.Tables.Add(New dtEPSDataTable(ds.Tables("dtEPS")))
            End If
            If (Not (ds.Tables("dtProfit")) Is Nothing) Then
                MyBase.Tables.Add(New dtProfitDataTable(ds.Tables("dtProfit")))
            End If
            If (Not (ds.Tables("dtShares")) Is Nothing) Then
                MyBase.Tables.Add(New dtSharesDataTable(ds.Tables("dtShares")))
            End If
            If (Not (ds.Tables("dtFMP")) Is Nothing) Then
                MyBase.Tables.Add(New dtFMPDataTable(ds.Tables("dtFMP")))
            End If
            If (Not (ds.Tables("dtShareBuyBackResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtShareBuyBackResultDataTable(ds.Tables("dtShareBuyBackResult")))
            End If
            If (Not (ds.Tables("dtBonusResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtBonusResultDataTable(ds.Tables("dtBonusResult")))
            End If
            If (Not (ds.Tables("dtRightsResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtRightsResultDataTable(ds.Tables("dtRightsResult")))
            End If
            If (Not (ds.Tables("dtShareSplitResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtShareSplitResultDataTable(ds.Tables("dtShareSplitResult")))
            End If
            If (Not (ds.Tables("dtRShareSplitResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtRShareSplitResultDataTable(ds.Tables("dtRShareSplitResult")))
            End If
            If (Not (ds.Tables("dtBizAcq")) Is Nothing) Then
                MyBase.Tables.Add(New dtBizAcqDataTable(ds.Tables("dtBizAcq")))
            End If
            If (Not (ds.Tables("dtContIsu")) Is Nothing) Then
                MyBase.Tables.Add(New dtContIsuDataTable(ds.Tables("dtContIsu")))
            End If
            If (Not (ds.Tables("dtLS2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtLS2OrdResultDataTable(ds.Tables("dtLS2OrdResult")))
            End If
            If (Not (ds.Tables("dtOP2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtOP2OrdResultDataTable(ds.Tables("dtOP2OrdResult")))
            End If
            If (Not (ds.Tables("dtWR2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtWR2OrdResultDataTable(ds.Tables("dtWR2OrdResult")))
            End If
            If (Not (ds.Tables("dtPFPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtPFPSAdDataTable(ds.Tables("dtPFPSAd")))
            End If
            If (Not (ds.Tables("dtPFFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtPFFLAdDataTable(ds.Tables("dtPFFLAd")))
            End If
            If (Not (ds.Tables("dtLSFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtLSFLAdDataTable(ds.Tables("dtLSFLAd")))
            End If
            If (Not (ds.Tables("dtOPPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtOPPSAdDataTable(ds.Tables("dtOPPSAd")))
            End If
            If (Not (ds.Tables("dtOPFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtOPFLAdDataTable(ds.Tables("dtOPFLAd")))
            End If
            If (Not (ds.Tables("dtWRPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtWRPSAdDataTable(ds.Tables("dtWRPSAd")))
            End If
            If (Not (ds.Tables("dtWRFLAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtWRFLAdDataTable(ds.Tables("dtWRFLAd")))
            End If
            If (Not (ds.Tables("dtP2OrdResult")) Is Nothing) Then
                MyBase.Tables.Add(New dtP2OrdResultDataTable(ds.Tables("dtP2OrdResult")))
            End If
            If (Not (ds.Tables("dtLSPSAd")) Is Nothing) Then
                MyBase.Tables.Add(New dtLSPSAdDataTable(ds.Tables("dtLSPSAd")))
            End If
            If (Not (ds.Tables("dtRank")) Is Nothing) Then
                MyBase.Tables.Add(New dtRankDataTable(ds.Tables("dtRank")))
            End If
            If (Not (ds.Tables("dtMarketPrice")) Is Nothing) Then
                MyBase.Tables.Add(New dtMarketPriceDataTable(ds.Tables("dtMarketPrice")))
            End If
            If (Not (ds.Tables("dtblMovementReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblMovementReportDataTable(ds.Tables("dtblMovementReport")))
            End If
            If (Not (ds.Tables("dtblExerciseReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblExerciseReportDataTable(ds.Tables("dtblExerciseReport")))
            End If
            If (Not (ds.Tables("dtAvrMrkPrice")) Is Nothing) Then
                MyBase.Tables.Add(New dtAvrMrkPriceDataTable(ds.Tables("dtAvrMrkPrice")))
            End If
            If (Not (ds.Tables("dtblOtherListingReport")) Is Nothing) Then
                MyBase.Tables.Add(New dtblOtherListingReportDataTable(ds.Tables("dtblOtherListingReport")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
End Class
