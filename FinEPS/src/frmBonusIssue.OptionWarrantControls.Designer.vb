Imports LorviRix
Partial Class frmBonusIssue
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtOptionFrom As TSi_TextBox
    Friend WithEvents btnOptBonus As TSi_Button
    Friend WithEvents txtOptionTo As TSi_TextBox
    Friend WithEvents lblOptionSub As System.Windows.Forms.Label
    Friend WithEvents dgvOPPrice As System.Windows.Forms.DataGridView
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblExercisePrice As System.Windows.Forms.Label
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents txtOPAdjExer As LorviRix.TSi_TextBox
    Friend WithEvents txtOPAdjMP As LorviRix.TSi_TextBox
    Friend WithEvents gboWarrant As System.Windows.Forms.GroupBox
    Friend WithEvents txtERAdjust As LorviRix.TSi_TextBox
    Friend WithEvents lblWRAdjust As System.Windows.Forms.Label
    Friend WithEvents txtWRExerPrice As LorviRix.TSi_TextBox
    Friend WithEvents lblWRExerPrice As System.Windows.Forms.Label
    Friend WithEvents dgvWrExcerPrice As System.Windows.Forms.DataGridView
    Friend WithEvents lblWarrantRatio As System.Windows.Forms.Label
    Friend WithEvents dgvWRBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtWRFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnWRAllocate As LorviRix.TSi_Button
    Friend WithEvents txtWarrant As LorviRix.TSi_TextBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents lblPrefSub As System.Windows.Forms.Label
    Friend WithEvents cboPrefSub As LorviRix.TSi_ComboBox
    Friend WithEvents cboLSSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblLSSub As System.Windows.Forms.Label
    Friend WithEvents lblWRSub As System.Windows.Forms.Label
    Friend WithEvents cboWRSub As LorviRix.TSi_ComboBox
    Friend WithEvents btnPrefDisplay As LorviRix.TSi_Button
    Friend WithEvents btnPrefReCal As LorviRix.TSi_Button
    Friend WithEvents btnLSDisplay As LorviRix.TSi_Button
    Friend WithEvents btnLSRecal As LorviRix.TSi_Button
    Friend WithEvents btnOPDisplay As LorviRix.TSi_Button
    Friend WithEvents btnOPRecal As LorviRix.TSi_Button
    Friend WithEvents btnWRRecal As LorviRix.TSi_Button
    Friend WithEvents btnWRDisplay As LorviRix.TSi_Button
    Friend WithEvents lblPrefOld As System.Windows.Forms.Label
    Friend WithEvents lblPrefNew As System.Windows.Forms.Label
End Class
