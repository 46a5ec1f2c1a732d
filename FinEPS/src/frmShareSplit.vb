' Holds the state behind a share-split form: an insert-mode flag, paired data tables for
' preference shares, loan stock, options and warrants, and string/Boolean field pairs per security
' type. Field initializers run during construction, before the constructor body calls
' InitializeComponent, so the mode, the LoginAction result and the calculation helper are set
' before any control exists. Dispose releases the designer's component container only on explicit
' disposal, then always defers to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShareSplit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Initializers run before the constructor body, so the form is already in insert mode when
    ''' InitializeComponent runs.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    Private ShareChange As Boolean = False
    Private intChange As Short = 0
    Private PreferenceDataTable As System.Data.DataTable
    Private PreferenceTempDataTable As System.Data.DataTable
    Private LoanStockDataTable As System.Data.DataTable
    Private LoanStockTempDataTable As System.Data.DataTable
    Private OptionDataTable As System.Data.DataTable
    Private OPtionEXDataTable As System.Data.DataTable
    Private OptionTempRatioDataTable As System.Data.DataTable
    Private WarrantDataTable As System.Data.DataTable
    Private WarrantEXDataTable As System.Data.DataTable
    Private warrantTempRatioDataTable As System.Data.DataTable
    ''' <summary>
    ''' Evaluated once per form instance during construction, and the returned object array is kept
    ''' for the form's lifetime.
    ''' </summary>
    Private strSecurities As Object() = EPSLibrary.LoginAction("ShareSplit")
    Private strCboPrefSub As String
    Private strPrefRatioFrom As String
    Private strPrefRatioTo As String
    Private blnPrefRatioFrom As Boolean
    Private blnPrefRatioTo As Boolean
    Private blnCboPrefSub As Boolean
    Private strCboLSSub As String
    Private strLSFrom As String
    Private strLSTo As String
    Private blnLSFrom As Boolean
    Private blnLsTo As Boolean
    Private blnCboLSSub As Boolean
    Private strCboOpSub As String
    Private strOpFrom As String
    Private strOpTo As String
    Private strOpExerPrice As String
    Private strOpMrkPrice As String
    Private blnOpFrom As Boolean
    Private blnOpTo As Boolean
    Private blnOpExerPrice As Boolean
    Private blnOpMrkPrice As Boolean
    Private blnCboSub As Boolean
    Private strCboWrSub As String
    Private strWrFrom As String
    Private strWrTo As String
    Private strWrExerPrice As String
    Private strWrMrkPrice As String
    Private blnWrFrom As Boolean
    Private blnWrTo As Boolean
    Private blnWrExerPrice As Boolean
    Private blnWrMrkPrice As Boolean
    Private blnCboWrSub As Boolean
    ''' <summary>
    ''' Each form instance gets its own calculation helper, created at construction rather than
    ''' shared between forms.
    ''' </summary>
    Private clsCommon As clsRevisedCalculation = New clsRevisedCalculation()

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields below stay Nothing
    ''' until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not on the finalizer path
        ' where disposing is False.
        If disposing Then
            ' The container can be Nothing if no designer component needed one, so it is checked
            ' before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both paths so the form's own window resources are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets methods marked with Handles attach to their events as
    ''' soon as the field is assigned.
    ''' </summary>
    Friend WithEvents txtWarrant As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblPrefOld As System.Windows.Forms.Label
    Friend WithEvents lblPrefNew As System.Windows.Forms.Label
    Friend WithEvents lblLSOld As System.Windows.Forms.Label
    Friend WithEvents lblLSNew As System.Windows.Forms.Label
    Friend WithEvents lblOpOld As System.Windows.Forms.Label
    Friend WithEvents lblOpNew As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTipSplit As System.Windows.Forms.ToolTip
    Friend WithEvents wrpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OPpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents LSpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents Prefpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OrdPicbox As System.Windows.Forms.PictureBox
    Friend WithEvents lblSplit As System.Windows.Forms.Label
    Friend WithEvents lblNoExisting As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents dpIssueDate As LorviRix.TeldeVia_DateTimePicker

End Class
