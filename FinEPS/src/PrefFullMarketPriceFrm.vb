' Declares the controls and per-instance state of a Windows Forms dialog for preference share
' data, with browse and detail tabs, grids, date pickers and buttons for adding, saving, deleting
' and moving on. When an instance is created, field initializers run first. That way the login
' lookup, connection object and helper object exist before the constructor body builds the
' controls. Dispose releases the designer component container only on explicit disposal, and
' always passes on to the base form.
Imports LorviRix
Imports EPSLibrary.LookUp
Imports EPSLibrary.Property
Imports EPSLibrary.DBCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so handler methods can bind to its events with Handles
    ''' clauses. The control objects themselves are created and placed when InitializeComponent
    ''' runs.
    ''' </summary>
    Friend WithEvents gbo_Data As System.Windows.Forms.GroupBox
    Friend WithEvents lblPricw As System.Windows.Forms.Label
    Friend WithEvents lblNoIssue As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents cbo_Paid As System.Windows.Forms.ComboBox
    Friend WithEvents gbo_Ratio As System.Windows.Forms.GroupBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents Pn_converR As System.Windows.Forms.Panel
    Friend WithEvents lvlratio As System.Windows.Forms.Label
    Friend WithEvents lblInto As System.Windows.Forms.Label
    Friend WithEvents lblNoPrefShare As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblExpriry As System.Windows.Forms.Label
    Friend WithEvents lblNoOrdShare As System.Windows.Forms.Label
    Friend WithEvents tcbPreference As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents dgvPreference As LorviRix.TSi_DataGridView
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents txtNoIssue As LorviRix.TSi_TextBox
    Friend WithEvents txtPrice As LorviRix.TSi_TextBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents txtNoOS1 As LorviRix.TSi_TextBox
    Friend WithEvents txtNoPS1 As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents dgvPreferenceS As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRemove1 As LorviRix.TSi_Button
    Friend WithEvents dgvPrefRed As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboRed As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRatio1 As System.Windows.Forms.TextBox
    Friend WithEvents btnAddNew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As LorviRix.TSi_TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDividend As LorviRix.TSi_TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpFrom1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpTo1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker

    ''' <summary>
    ''' Every new instance starts in add mode, read from the shared FormMode enumeration rather than
    ''' a literal.
    ''' </summary>
    Private intMode As Integer = EPSLibrary.FormMode.Add '0 for add mode 1 for update mode
    ''' <summary>
    ''' Holds one database transaction so that several steps can share a single commit or rollback.
    ''' It stays Nothing until code assigns it.
    ''' </summary>
    Private ITransaction As IDbTransaction
    'Initialize variables for group management
    Dim intStartIndex As Integer = 1
    ''' <summary>
    ''' Start coordinates and spacing are fixed per instance, while intStartIndex begins at 1 rather
    ''' than 0.
    ''' </summary>
    Dim intInitStartLocationX As Integer = 0
    Dim intInitStartLocationY As Integer = 23
    Dim intGapX As Integer = 31
    Dim intGapY As Integer = 30
    Dim intSclick As Integer
    Dim decDividend As Decimal  'to carry the divident
    Dim ReadDeleteRatioID As Integer 'To carry deleted preferenceShare
    ''' <summary>
    ''' The non-generic Stack and Hashtable store Object values, so items read back need casting to
    ''' their real type.
    ''' </summary>
    Dim stack As New Stack
    Dim htbl As New Hashtable
    Dim db_conn As New constr
    ''' <summary>
    ''' As a field initializer, this calls LoginAction with ConPrefShare each time a form is
    ''' created, before InitializeComponent in the constructor. Its result is kept as an Object
    ''' array.
    ''' </summary>
    Dim strSecurities() As Object = LoginAction("ConPrefShare")

    Dim clsCommon As New clsIssuePrefLoanStock

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from finalization, and then the managed
        ' components are left alone. components can also be Nothing, so both checks are needed.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own handle and resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
