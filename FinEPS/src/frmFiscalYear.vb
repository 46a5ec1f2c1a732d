' Declares the controls and form-level state of a Windows form for browsing and editing fiscal
' years. A tab control separates a browse grid from a detail page holding year, tax rate and
' description boxes, start, end and report date pickers, a quarter grid and action buttons. Field
' initializers run before the constructor body calls InitializeComponent, so the connection object
' and the LoginAction("FinancialYear") result exist before any control is built. Dispose releases
' the designer's component container and then disposes the base form.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbcFiscal As System.Windows.Forms.TabControl
    Friend WithEvents Browse As System.Windows.Forms.TabPage
    Friend WithEvents Detail As System.Windows.Forms.TabPage
    Friend WithEvents dgvFiscal As LorviRix.TSi_DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents txtFiscalYear As LorviRix.TSi_TextBox
    Friend WithEvents txtTaxRate As LorviRix.TSi_TextBox
    Friend WithEvents txtDesc As LorviRix.TSi_TextBox
    Friend WithEvents dgQuarter As LorviRix.TSi_DataGridView
    Friend WithEvents lblFiscalYear As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblTaxRate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents btnClone As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents cboReportDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents cboEndDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents cboStartDate As LorviRix.TSi_DateTimePicker

    ''' <summary>
    ''' Form-level transaction reference, Nothing until it is assigned.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    Dim strSecurities() As Object = LoginAction("FinancialYear")
    Dim decTaxRate As Decimal
    ''' <summary>
    ''' All three are DataTable fields and are Nothing until assigned; being Public, code outside
    ''' the form can read or replace them.
    ''' </summary>
    Public dtYear, dtFiscalQuater, dtFiscalMonth As DataTable
    Dim dgvTempMonth As New DataGridView
    Dim strDouble As String = ""

    'Code for Change
    Dim blnChange As Boolean = False
    Dim blnAllowDeleteQuarter As Boolean = True
    Dim blnUpdateQuarter As Boolean
    'Code for NotLoad
    Dim blnNotLoad As Boolean = True
    'Code for GotYr
    Dim blnGotYr As Boolean = True
    'Code for NoFYr
    Dim blnNoFYr As Boolean = False
    'Code for RefreshNoFYR
    Dim blnRefreshNoFYR As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer created no container-held components, so the
        ' check avoids a null call; disposing is False on finalizer calls, when managed objects
        ' must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases, and last, so the base form releases its controls and handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
