' A partial Windows Forms class for a rights-issue screen. The constructor builds the controls,
' and Dispose releases the designer's component container. The controls are declared with events
' wired. The fields hold form state: a mode starting at insert, a change flag and counter,
' DataTables grouped under preference, loan stock, option and warrant, string-and-Boolean pairs
' for each of those groups, the result of a login-action call, and a calculation helper.
Imports FinEPS.clsGeneralFunction
Imports FinEPS.ConstantClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRightIssue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including the LoginAction call and the new calculation helper, run
    ''' before this body, so they are already set when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing True), not from
        ' the finalizer path; the Nothing check covers a form that created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, whichever branch was taken, so the form's own window
        ' resources are freed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles-clause handlers follow these fields, re-attaching if a control
    ''' instance is reassigned.
    ''' </summary>
    Friend WithEvents gboRight As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrefOld As System.Windows.Forms.Label
    Friend WithEvents lblPrefNew As System.Windows.Forms.Label
    Friend WithEvents lblLSOld As System.Windows.Forms.Label
    Friend WithEvents lblLSNew As System.Windows.Forms.Label
    Friend WithEvents lblOpOld As System.Windows.Forms.Label
    Friend WithEvents lblOpNew As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTipRight As System.Windows.Forms.ToolTip
    Friend WithEvents dgvPref As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOPPrice As System.Windows.Forms.DataGridView
    Friend WithEvents wrpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OPpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents LSpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents Prefpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OrdPicbox As System.Windows.Forms.PictureBox
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents lblNoExisting As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents dpIssueDate As LorviRix.TSi_DateTimePicker

#Region "Variables Declaration Area"
    'To identify new or edit
    Dim gintMode As Int32 = EPSLibrary.FormMode.md_Insert

    'To keep track of changes
    Private ShareChange As Boolean = False
    ''' <summary>
    ''' Int16 caps this counter at 32767.
    ''' </summary>
    Private intChange As Int16 = 0

    ' data table

    Dim PreferenceDataTable As DataTable
    ''' <summary>
    ''' Every DataTable field starts as Nothing until code assigns it, so access before then raises
    ''' a null-reference error.
    ''' </summary>
    Dim PreferenceTempDataTable As DataTable
    Dim LoanStockDataTable As DataTable
    Dim LoanStockTempDataTable As DataTable
    Dim OptionDataTable As DataTable
    Dim OPtionEXDataTable As DataTable
    Dim OptionTempRatioDataTable As DataTable
    Dim WarrantDataTable As DataTable
    Dim WarrantEXDataTable As DataTable
    Dim warrantTempRatioDataTable As DataTable

    'To keep track of transaction right
    Dim strSecurities() As Object = EPSLibrary.LoginAction("RightIssue")

    'Preference
    Dim strCboPrefSub As String
    ''' <summary>
    ''' Each string field here sits beside a Boolean field; the strings start as Nothing and the
    ''' Booleans as False.
    ''' </summary>
    Dim strPrefRatioFrom As String
    Dim strPrefRatioTo As String
    Dim blnPrefRatioFrom As Boolean
    Dim blnPrefRatioTo As Boolean
    Dim blnCboPrefSub As Boolean
    'LoanStock
    Dim strCboLSSub As String
    Dim strLSFrom As String
    Dim strLSTo As String
    Dim blnLSFrom As Boolean
    Dim blnLsTo As Boolean
    Dim blnCboLSSub As Boolean

    'Option
    Dim strCboOpSub As String
    ''' <summary>
    ''' Option fields mirror the preference and loan stock groups, adding two extra
    ''' string-and-Boolean pairs.
    ''' </summary>
    Dim strOpFrom As String
    Dim strOpTo As String
    Dim strOpExerPrice As String
    Dim strOpMrkPrice As String
    Dim blnOpFrom As Boolean
    Dim blnOpTo As Boolean
    Dim blnOpExerPrice As Boolean
    Dim blnOpMrkPrice As Boolean
    Dim blnCboSub As Boolean

    'Warrant
    Dim strCboWrSub As String
    ''' <summary>
    ''' Warrant fields repeat the option layout one-for-one.
    ''' </summary>
    Dim strWrFrom As String
    Dim strWrTo As String
    Dim strWrExerPrice As String
    Dim strWrMrkPrice As String
    Dim blnWrFrom As Boolean
    Dim blnWrTo As Boolean
    Dim blnWrExerPrice As Boolean
    Dim blnWrMrkPrice As Boolean
    Dim blnCboWrSub As Boolean

    ' clscommon
    Dim clsCommon As New clsRevisedCalculation

#End Region

End Class
