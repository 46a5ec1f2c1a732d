Partial Class frmRightIssue
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbcRight As System.Windows.Forms.TabControl
    Friend WithEvents Browse As System.Windows.Forms.TabPage
    Friend WithEvents Detail As System.Windows.Forms.TabPage
    Friend WithEvents dgvRight As LorviRix.TSi_DataGridView
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents txtMainCategory As LorviRix.TSi_TextBox
    Friend WithEvents cboSubCategory As LorviRix.TSi_ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtTypeOfShare As LorviRix.TSi_TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents tbcDetail As System.Windows.Forms.TabControl
    Friend WithEvents Ordinary As System.Windows.Forms.TabPage
    Friend WithEvents gboSplit As System.Windows.Forms.GroupBox
    Friend WithEvents btnOrdReCal As LorviRix.TSi_Button
    Friend WithEvents btnLoad As LorviRix.TSi_Button
    Friend WithEvents dgvRightIssue As System.Windows.Forms.DataGridView
    Friend WithEvents lblnew As System.Windows.Forms.Label
    Friend WithEvents lblExisting As System.Windows.Forms.Label
    Friend WithEvents txtRatioTo As LorviRix.TSi_TextBox
    Friend WithEvents txtRatioFrom As LorviRix.TSi_TextBox
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents Preference As System.Windows.Forms.TabPage
    Friend WithEvents gboPrefBonus As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrefDisplay As LorviRix.TSi_Button
    Friend WithEvents btnPrefReCal As LorviRix.TSi_Button
    Friend WithEvents cboPrefSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblPrefSub As System.Windows.Forms.Label
    Friend WithEvents lblPrefRatio As System.Windows.Forms.Label
    Friend WithEvents txtPrefFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnConv As LorviRix.TSi_Button
    Friend WithEvents txtPrefTo As LorviRix.TSi_TextBox
    Friend WithEvents LoanStock As System.Windows.Forms.TabPage
    Friend WithEvents gboLSBonus As System.Windows.Forms.GroupBox
    Friend WithEvents btnLSDisplay As LorviRix.TSi_Button
    Friend WithEvents btnLSRecal As LorviRix.TSi_Button
    Friend WithEvents cboLSSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblLSSub As System.Windows.Forms.Label
    Friend WithEvents lblLSRatio As System.Windows.Forms.Label
    Friend WithEvents dgvLS As System.Windows.Forms.DataGridView
    Friend WithEvents txtLSFrom As LorviRix.TSi_TextBox
    Friend WithEvents btnLSLoad As LorviRix.TSi_Button
End Class
