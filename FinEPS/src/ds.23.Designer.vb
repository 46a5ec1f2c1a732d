Option Strict Off
Option Explicit On

Partial Public Class ds
    Inherits Global.System.Data.DataSet
    
    Public Delegate Sub dtAvrMrkPriceRowChangeEventHandler(ByVal sender As Object, ByVal e As dtAvrMrkPriceRowChangeEvent)
    
    Public Delegate Sub dtBizAcqRowChangeEventHandler(ByVal sender As Object, ByVal e As dtBizAcqRowChangeEvent)
    
    Public Delegate Sub dtBonusResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtBonusResultRowChangeEvent)
    
    Public Delegate Sub dtContIsuRowChangeEventHandler(ByVal sender As Object, ByVal e As dtContIsuRowChangeEvent)
    
    Public Delegate Sub dtEPSRowChangeEventHandler(ByVal sender As Object, ByVal e As dtEPSRowChangeEvent)
    
    Public Delegate Sub dtFMPRowChangeEventHandler(ByVal sender As Object, ByVal e As dtFMPRowChangeEvent)
    
    Public Delegate Sub dtLS2OrdResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtLS2OrdResultRowChangeEvent)
    
    Public Delegate Sub dtLSFLAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtLSFLAdRowChangeEvent)
    
    Public Delegate Sub dtLSPSAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtLSPSAdRowChangeEvent)
    
    Public Delegate Sub dtMarketPriceRowChangeEventHandler(ByVal sender As Object, ByVal e As dtMarketPriceRowChangeEvent)
    
    Public Delegate Sub dtOP2OrdResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtOP2OrdResultRowChangeEvent)
    
    Public Delegate Sub dtOPFLAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtOPFLAdRowChangeEvent)
    
    Public Delegate Sub dtOPPSAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtOPPSAdRowChangeEvent)
    
    Public Delegate Sub dtP2OrdResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtP2OrdResultRowChangeEvent)
    
    Public Delegate Sub dtPFFLAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtPFFLAdRowChangeEvent)
    
    Public Delegate Sub dtPFPSAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtPFPSAdRowChangeEvent)
    
    Public Delegate Sub dtProfitRowChangeEventHandler(ByVal sender As Object, ByVal e As dtProfitRowChangeEvent)
    
    Public Delegate Sub dtRShareSplitResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtRShareSplitResultRowChangeEvent)
    
    Public Delegate Sub dtRankRowChangeEventHandler(ByVal sender As Object, ByVal e As dtRankRowChangeEvent)
    
    Public Delegate Sub dtRightsResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtRightsResultRowChangeEvent)
    
    Public Delegate Sub dtShareBuyBackResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtShareBuyBackResultRowChangeEvent)
    
    Public Delegate Sub dtShareSplitResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtShareSplitResultRowChangeEvent)
    
    Public Delegate Sub dtSharesRowChangeEventHandler(ByVal sender As Object, ByVal e As dtSharesRowChangeEvent)
    
    Public Delegate Sub dtWR2OrdResultRowChangeEventHandler(ByVal sender As Object, ByVal e As dtWR2OrdResultRowChangeEvent)
    
    Public Delegate Sub dtWRFLAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtWRFLAdRowChangeEvent)
    
    Public Delegate Sub dtWRPSAdRowChangeEventHandler(ByVal sender As Object, ByVal e As dtWRPSAdRowChangeEvent)
    
    Public Delegate Sub dtblExerciseReportRowChangeEventHandler(ByVal sender As Object, ByVal e As dtblExerciseReportRowChangeEvent)
    
    Public Delegate Sub dtblMovementReportRowChangeEventHandler(ByVal sender As Object, ByVal e As dtblMovementReportRowChangeEvent)
    
    Public Delegate Sub dtblOtherListingReportRowChangeEventHandler(ByVal sender As Object, ByVal e As dtblOtherListingReportRowChangeEvent)
    
    Partial Public Class dtWRPSAdRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtWRPSAdRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtWRPSAdRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtWRPSAdRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtWRFLAdRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtWRFLAdRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtWRFLAdRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtWRFLAdRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtP2OrdResultRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtP2OrdResultRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtP2OrdResultRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtP2OrdResultRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtLSPSAdRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtLSPSAdRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtLSPSAdRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtLSPSAdRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtRankRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtRankRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtRankRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtRankRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtMarketPriceRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtMarketPriceRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtMarketPriceRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtMarketPriceRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtblMovementReportRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtblMovementReportRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtblMovementReportRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtblMovementReportRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtblExerciseReportRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtblExerciseReportRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtblExerciseReportRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtblExerciseReportRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtAvrMrkPriceRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtAvrMrkPriceRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtAvrMrkPriceRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtAvrMrkPriceRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class dtblOtherListingReportRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtblOtherListingReportRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As dtblOtherListingReportRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As dtblOtherListingReportRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
