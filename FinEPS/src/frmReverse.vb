' Declares the state of a Windows Forms dialog: its controls, data tables for preference, loan
' stock, option and warrant data, and string and Boolean fields for each of those four sections.
' Field initializers run when an instance is created, after the base Form constructor and before
' the body of New, so the privilege lookup and the calculation helper are ready before
' InitializeComponent runs. Dispose releases the component container before the base form cleans
' up.
Imports LorviRix.Functions
Imports LorviRix.Constants

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReverse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing, so it is checked first; when disposing is False the call
        ' comes from finalization, and managed members are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both branches, so the base Form's own cleanup always happens.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents txtWarrant As LorviRix.TSi_TextBox
    Friend WithEvents lblPrefOld As System.Windows.Forms.Label
    Friend WithEvents lblPrefNew As System.Windows.Forms.Label
    Friend WithEvents lblLSOld As System.Windows.Forms.Label
    Friend WithEvents lblLSNew As System.Windows.Forms.Label
    Friend WithEvents lblOpOld As System.Windows.Forms.Label
    Friend WithEvents lblOpNew As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ToolTipReverse As System.Windows.Forms.ToolTip
    Friend WithEvents wrpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents OPpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents LSpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents Prefpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblReverse As System.Windows.Forms.Label
    Friend WithEvents lblNoExisting As System.Windows.Forms.Label
	Friend WithEvents dpIssueDate As LorviRix.TSi_DateTimePicker

    '//==================================================//
    '//                    Global Variables
    '//==================================================//
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    Private ShareChange As Boolean = False
	Private intChange As Short = 0

	''' <summary>
	''' Preference and loan stock each keep a main table and a temp table; none are assigned at
	''' construction, so each stays Nothing until code sets it.
	''' </summary>
	Private PreferenceDataTable As DataTable
	Private PreferenceTempDataTable As DataTable
	Private LoanStockDataTable As DataTable
    Private LoanStockTempDataTable As DataTable

	''' <summary>
	''' Options and warrants each keep three tables: a main one, an EX one and a temp ratio one.
	''' </summary>
	Private OptionDataTable As DataTable
    Private OPtionEXDataTable As DataTable
	Private OptionTempRatioDataTable As DataTable

	Private WarrantDataTable As DataTable
    Private WarrantEXDataTable As DataTable
	Private warrantTempRatioDataTable As DataTable

	''' <summary>
	''' Evaluated once per form instance, during construction, by passing the ReverseSSplit key to
	''' EPSLibrary.LoginAction; the returned Object array is kept for the form's lifetime.
	''' </summary>
	Private strSecurities() As Object = EPSLibrary.LoginAction("ReverseSSplit") 'Get Privilage of current user

    ''' <summary>
    ''' In each section below, every string field has a Boolean beside it with a matching suffix.
    ''' </summary>
    Private strCboPrefSub As String
    Private strPrefRatioFrom As String
    Private strPrefRatioTo As String
    Private blnPrefRatioFrom As Boolean
    Private blnPrefRatioTo As Boolean
    Private blnCboPrefSub As Boolean

    '=======================================Loan Stock======================================
    Private strCboLSSub As String
    Private strLSFrom As String
    Private strLSTo As String
    Private blnLSFrom As Boolean
    Private blnLSTo As Boolean
    Private blnCboLSSub As Boolean

    '=======================================Option===========================================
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

    '=========================================Warrant========================================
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
    ''' Dim at class level is Private, so each form gets its own clsRevisedCalculation instance,
    ''' which all of the form's methods share.
    ''' </summary>
    Dim clsCommon As New clsRevisedCalculation

    ''' <summary>
    ''' InitializeComponent builds and lays out the declared controls after every field initializer
    ''' above has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
