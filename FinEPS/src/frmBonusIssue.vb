' Declares the designer-held controls and form-level state of a Windows Forms form: labels,
' picture boxes, a tooltip, and a LorviRix button and date picker. It also holds a mode, a bonus
' record number, change flags, and DataTables for preference, loan stock, option and warrant data.
' Most fields start as Nothing, zero or False. The exceptions are gintMode, clsCommon and
' strSecurities, which are filled as the instance is built.
Imports LorviRix
Imports LanleTor
Imports FMergeControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBonusIssue

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblLSOld As System.Windows.Forms.Label
    Friend WithEvents lblLSNew As System.Windows.Forms.Label
    Friend WithEvents lblOpOld As System.Windows.Forms.Label
    Friend WithEvents lblOpNew As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTipBonus As System.Windows.Forms.ToolTip
    Friend WithEvents wrpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OPpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents LSpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents Prefpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OrdPicbox As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoBonus As System.Windows.Forms.Label
    Friend WithEvents lblExisting As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnOrdReCal As LorviRix.TeldeVia_Button
    Friend WithEvents dpIssueDate As LorviRix.TeldeVia_DateTimePicker

    ''' <summary>
    ''' A new form starts in insert mode unless other code changes gintMode before use.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    Private intBonusID As Integer = 0
    Private intChange As Int16 = 0
    Private ShareChange As Boolean = False

    Public Sub New()
        ' VB runs field initializers after MyBase.New and before InitializeComponent, so
        ' strSecurities and clsCommon exist before any control is created.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose; when disposing is False
        ' they are left alone, but the base class is always told to clean up.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The call runs once per form instance, at construction, not each time the form is shown.
    ''' </summary>
    Private strSecurities As Object() = EPSLibrary.LoginAction("BonusIssue")

#Region "Global Variable for Preference "
    Dim clsCommon As New clsRevisedCalculation
    Private PreferenceDataTable As DataTable
    Private PreferenceTempDataTable As DataTable
    Private LoanStockDataTable As DataTable
    Private LoanStockTempDataTable As DataTable
#End Region

#Region "  Global Variable for Option  "
    ''' <summary>
    ''' In VB, one As clause covers every name in the list, so both variables are DataTables;
    ''' class-level Dim means Private.
    ''' </summary>
    Dim OptionDataTable, OPtionEXDataTable As DataTable
    Dim OptionTempRatioDataTable As DataTable
#End Region

#Region "  Global Variable for Warrant  "
    Dim WarrantDataTable, WarrantEXDataTable As DataTable
    Dim warrantTempRatioDataTable As DataTable
#End Region
    Dim strCboPrefSub As String
    Dim strPrefRatioFrom, strPrefRatioTo As String
    ''' <summary>
    ''' Each string field above has same-named Boolean partners that default to False, just as the
    ''' strings default to Nothing.
    ''' </summary>
    Dim blnPrefRatioFrom, blnPrefRatioTo, blnCboPrefSub As Boolean
    Dim strCboLSSub As String
    Dim strLSFrom, strLSTo As String
    Dim blnLSFrom, blnLsTo, blnLsSub As Boolean
    Dim strCboOpSub As String
    Dim strOpFrom, strOpTo, strOpExerPrice, strOpMrkPrice As String
    Dim blnOpFrom, blnOpTo, blnOpExerPrice, blnOpMrkPrice, blnCboSub As Boolean
    Dim strCboWrSub As String
    Dim strWrFrom, strWrTo, strWrExerPrice, strWrMrkPrice As String
    Dim blnWrFrom, blnWrTo, blnWrExerPrice, blnWrMrkPrice, blnCboWrSub As Boolean

End Class
