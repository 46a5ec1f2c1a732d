Imports System.ComponentModel
Imports LorviRix

Partial Class frmReverse
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code "
    Friend WithEvents cboLSSub As TSi_ComboBox
    Friend WithEvents lblLSSub As System.Windows.Forms.Label
    Friend WithEvents lblLSRatio As System.Windows.Forms.Label
    Friend WithEvents dgvLS As System.Windows.Forms.DataGridView
    Friend WithEvents txtLSFrom As TSi_TextBox
    Friend WithEvents btnLSLoad As TSi_Button
    Friend WithEvents txtLSTo As TSi_TextBox
    Friend WithEvents gboOpBonus As System.Windows.Forms.GroupBox
    Friend WithEvents btnOPDisplay As TSi_Button
    Friend WithEvents btnOPRecal As TSi_Button
    Friend WithEvents txtOPAdjMP As TSi_TextBox
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents txtOPAdjExer As TSi_TextBox
    Friend WithEvents lblExercisePrice As System.Windows.Forms.Label
    Friend WithEvents dgvOPPrice As System.Windows.Forms.DataGridView
    Friend WithEvents cboSub As TSi_ComboBox
    Friend WithEvents lblOptionSub As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvOPBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtOptionFrom As TSi_TextBox
    Friend WithEvents btnOptBonus As TSi_Button
    Friend WithEvents txtOptionTo As TSi_TextBox
    Friend WithEvents gboWarrant As System.Windows.Forms.GroupBox
    Friend WithEvents btnWRRecal As TSi_Button
    Friend WithEvents btnWRDisplay As TSi_Button
    Friend WithEvents cboWRSub As TSi_ComboBox
    Friend WithEvents lblWRSub As System.Windows.Forms.Label
    Friend WithEvents txtERAdjust As TSi_TextBox
    Friend WithEvents lblWRAdjust As System.Windows.Forms.Label
    Friend WithEvents txtWRExerPrice As TSi_TextBox
    Friend WithEvents lblWRExerPrice As System.Windows.Forms.Label
    Friend WithEvents dgvWrExcerPrice As System.Windows.Forms.DataGridView
    Friend WithEvents lblWarrantRatio As System.Windows.Forms.Label
    Friend WithEvents dgvWRBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtWRFrom As TSi_TextBox
    Friend WithEvents btnWRAllocate As TSi_Button
#End Region
End Class
