Partial Class frmShareSplit
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLSFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnLSLoad As LorviRix.TSi_Button
    Friend WithEvents txtLSTo As LorviRix.TSi_TextBox
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnOrdReCal As LorviRix.TSi_Button
    Friend WithEvents gboOpBonus As System.Windows.Forms.GroupBox
    Friend WithEvents btnOPDisplay As LorviRix.TSi_Button
    Friend WithEvents btnOPRecal As LorviRix.TSi_Button
    Friend WithEvents txtOPAdjMP As LorviRix.TSi_TextBox
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents txtOPAdjExer As LorviRix.TSi_TextBox
    Friend WithEvents lblExercisePrice As System.Windows.Forms.Label
    Friend WithEvents dgvOPPrice As System.Windows.Forms.DataGridView
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblOptionSub As System.Windows.Forms.Label
    Friend WithEvents lblOpRatio As System.Windows.Forms.Label
    Friend WithEvents dgvOPBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtOptionFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnOptBonus As LorviRix.TSi_Button
    Friend WithEvents txtOptionTo As LorviRix.TSi_TextBox
    Friend WithEvents gboWarrant As System.Windows.Forms.GroupBox
    Friend WithEvents btnWRRecal As LorviRix.TSi_Button
    Friend WithEvents btnWRDisplay As LorviRix.TSi_Button
    Friend WithEvents cboWRSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblWRSub As System.Windows.Forms.Label
    Friend WithEvents txtERAdjust As LorviRix.TSi_TextBox
    Friend WithEvents lblWRAdjust As System.Windows.Forms.Label
    Friend WithEvents txtWRExerPrice As LorviRix.TSi_TextBox
    Friend WithEvents lblWRExerPrice As System.Windows.Forms.Label
    Friend WithEvents dgvWrExcerPrice As System.Windows.Forms.DataGridView
    Friend WithEvents lblWarrantRatio As System.Windows.Forms.Label
    Friend WithEvents dgvWRBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtWRFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnWRAllocate As LorviRix.TSi_Button
End Class
