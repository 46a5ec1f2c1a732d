<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IssueConvLSFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbo_data As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lblFaceValue As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents gboRatio As System.Windows.Forms.GroupBox
    Friend WithEvents pnRatio As System.Windows.Forms.Panel
    Friend WithEvents lblFaceValueLS As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents lblNoOrdShare As System.Windows.Forms.Label
    Friend WithEvents lblInto As System.Windows.Forms.Label
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents tcbLS As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents dgvLoanStock As LorviRix.TSi_DataGridView
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents txtFacevalue As LorviRix.TSi_TextBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents txtNoPS1 As LorviRix.TSi_TextBox
    Friend WithEvents txtNoOS1 As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDGVMain As System.Windows.Forms.Label
    Friend WithEvents dgvLoanStockLS As LorviRix.TSi_DataGridView
    Friend WithEvents btnRemove1 As LorviRix.TSi_Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvLSRed As System.Windows.Forms.DataGridView
    Friend WithEvents cboRed As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRatio1 As System.Windows.Forms.TextBox
    Friend WithEvents btnaddnew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As LorviRix.TSi_TextBox
    Friend WithEvents lblDefination As System.Windows.Forms.Label
    Friend WithEvents txtInterest As LorviRix.TSi_TextBox
    Friend WithEvents lblInterest As System.Windows.Forms.Label
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpFrom1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpTo1 As LorviRix.TSi_DateTimePicker
End Class
