Partial Class frmRightIssue
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLSTo As LorviRix.TeldeVia_TextBox
    Friend WithEvents Options As System.Windows.Forms.TabPage
    Friend WithEvents gboOpBonus As System.Windows.Forms.GroupBox
    Friend WithEvents btnOPDisplay As LorviRix.TeldeVia_Button
    Friend WithEvents btnOPRecal As LorviRix.TeldeVia_Button
    Friend WithEvents txtOPAdjMP As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents txtOPAdjExer As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblExercisePrice As System.Windows.Forms.Label
    Friend WithEvents cboSub As LorviRix.TeldeVia_ComboBox
    Friend WithEvents lblOptionSub As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvOPBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtOptionFrom As LorviRix.TeldeVia_TextBox
    Friend WithEvents btnOptBonus As LorviRix.TeldeVia_Button
    Friend WithEvents txtOptionTo As LorviRix.TeldeVia_TextBox
    Friend WithEvents Warrant As System.Windows.Forms.TabPage
    Friend WithEvents gboWarrant As System.Windows.Forms.GroupBox
    Friend WithEvents btnWRRecal As LorviRix.TeldeVia_Button
    Friend WithEvents btnWRDisplay As LorviRix.TeldeVia_Button
    Friend WithEvents cboWRSub As LorviRix.TeldeVia_ComboBox
    Friend WithEvents lblWRSub As System.Windows.Forms.Label
    Friend WithEvents txtERAdjust As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblWRAdjust As System.Windows.Forms.Label
    Friend WithEvents txtWRExerPrice As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblWRExerPrice As System.Windows.Forms.Label
    Friend WithEvents dgvWrExcerPrice As System.Windows.Forms.DataGridView
    Friend WithEvents lblWarrantRatio As System.Windows.Forms.Label
    Friend WithEvents dgvWRBonus As System.Windows.Forms.DataGridView
    Friend WithEvents txtWRFrom As LorviRix.TeldeVia_TextBox
    Friend WithEvents btnWRAllocate As LorviRix.TeldeVia_Button
    Friend WithEvents txtWarrant As LorviRix.TeldeVia_TextBox
    Friend WithEvents btnCancel As LorviRix.TeldeVia_Button
    Friend WithEvents btnSave As LorviRix.TeldeVia_Button
    Friend WithEvents btnClose As LorviRix.TeldeVia_Button
    Friend WithEvents btnDelete As LorviRix.TeldeVia_Button
    Friend WithEvents btnNew As LorviRix.TeldeVia_Button
    Friend WithEvents txtIssuePrice As LorviRix.TeldeVia_TextBox
    Friend WithEvents txtCumRight As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblIssueprice As System.Windows.Forms.Label
    Friend WithEvents lblcumRight As System.Windows.Forms.Label

End Class
