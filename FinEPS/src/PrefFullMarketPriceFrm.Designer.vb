Partial Public Class PrefFullMarketPriceFrm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcbPreference = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgvPreference = New LorviRix.TSi_DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvPreferenceS = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvPrefRed = New System.Windows.Forms.DataGridView
        Me.btnAddNew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.tcbDetail = New System.Windows.Forms.TabPage
        Me.gbo_Data = New System.Windows.Forms.GroupBox
        Me.lblMain = New System.Windows.Forms.Label
        Me.txtMain = New System.Windows.Forms.TextBox
        Me.lblSub = New System.Windows.Forms.Label
        Me.cboSub = New LorviRix.TSi_ComboBox
        Me.btnAdd = New LorviRix.TSi_Button
        Me.lblType = New System.Windows.Forms.Label
        Me.txtType = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblNoIssue = New System.Windows.Forms.Label
        Me.txtNoIssue = New LorviRix.TSi_TextBox
        Me.lblPricw = New System.Windows.Forms.Label
        Me.txtPrice = New LorviRix.TSi_TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboRed = New System.Windows.Forms.ComboBox
        Me.lblExpriry = New System.Windows.Forms.Label
        Me.dtpExpiry = New LorviRix.TSi_DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDividend = New LorviRix.TSi_TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRemarks = New LorviRix.TSi_TextBox
        Me.gbo_Ratio = New System.Windows.Forms.GroupBox
        Me.lvlratio = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Pn_converR = New System.Windows.Forms.Panel
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblNoPrefShare = New System.Windows.Forms.Label
        Me.lblInto = New System.Windows.Forms.Label
        Me.lblNoOrdShare = New System.Windows.Forms.Label
        Me.dtpFrom1 = New LorviRix.TSi_DateTimePicker
        Me.dtpTo1 = New LorviRix.TSi_DateTimePicker
        Me.txtNoPS1 = New LorviRix.TSi_TextBox
        Me.txtRatio1 = New System.Windows.Forms.TextBox
        Me.txtNoOS1 = New LorviRix.TSi_TextBox
        Me.btnRemove1 = New LorviRix.TSi_Button
        Me.btnNext = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbPreference.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvPreference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPreferenceS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPrefRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_Data.SuspendLayout()
        Me.gbo_Ratio.SuspendLayout()
        Me.Pn_converR.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcbPreference
        '
        Me.tcbPreference.Controls.Add(Me.tcbBrowse)
        Me.tcbPreference.Controls.Add(Me.tcbDetail)
        Me.tcbPreference.Location = New System.Drawing.Point(5, 5)
        Me.tcbPreference.Name = "tcbPreference"
        Me.tcbPreference.SelectedIndex = 0
        Me.tcbPreference.Size = New System.Drawing.Size(732, 512)
        Me.tcbPreference.TabIndex = 0
        '
        'tcbBrowse
        '
        Me.tcbBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.tcbBrowse.Controls.Add(Me.Label3)
        Me.tcbBrowse.Controls.Add(Me.dgvPreference)
        Me.tcbBrowse.Controls.Add(Me.Label1)
        Me.tcbBrowse.Controls.Add(Me.dgvPreferenceS)
        Me.tcbBrowse.Controls.Add(Me.Label2)
        Me.tcbBrowse.Controls.Add(Me.dgvPrefRed)
        Me.tcbBrowse.Controls.Add(Me.btnAddNew)
        Me.tcbBrowse.Controls.Add(Me.btnDelete)
        Me.tcbBrowse.Controls.Add(Me.btnClose)
        Me.tcbBrowse.Location = New System.Drawing.Point(4, 22)
        Me.tcbBrowse.Name = "tcbBrowse"
        Me.tcbBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbBrowse.Size = New System.Drawing.Size(724, 486)
        Me.tcbBrowse.TabIndex = 0
        Me.tcbBrowse.Text = "Summary"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Convertible Preference Shares Issued"
        '
        'dgvPreference
        '
        Me.dgvPreference.AllowUserToAddRows = False
        Me.dgvPreference.AllowUserToDeleteRows = False
        Me.dgvPreference.Location = New System.Drawing.Point(5, 21)
        Me.dgvPreference.MultiSelect = False
        Me.dgvPreference.Name = "dgvPreference"
        Me.dgvPreference.ReadOnly = True
        Me.dgvPreference.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPreference.Size = New System.Drawing.Size(714, 220)
        Me.dgvPreference.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Conversion Ratio"
        '
        'dgvPreferenceS
        '
        Me.dgvPreferenceS.AllowUserToAddRows = False
        Me.dgvPreferenceS.AllowUserToDeleteRows = False
        Me.dgvPreferenceS.Location = New System.Drawing.Point(5, 264)
        Me.dgvPreferenceS.Name = "dgvPreferenceS"
        Me.dgvPreferenceS.ReadOnly = True
        Me.dgvPreferenceS.Size = New System.Drawing.Size(410, 185)
        Me.dgvPreferenceS.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(421, 248)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Redemption"
        '
        'dgvPrefRed
        '
        Me.dgvPrefRed.AllowUserToAddRows = False
        Me.dgvPrefRed.AllowUserToDeleteRows = False
        Me.dgvPrefRed.Location = New System.Drawing.Point(421, 264)
        Me.dgvPrefRed.Name = "dgvPrefRed"
        Me.dgvPrefRed.ReadOnly = True
        Me.dgvPrefRed.Size = New System.Drawing.Size(298, 185)
        Me.dgvPrefRed.TabIndex = 3
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(5, 456)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 23)
        Me.btnAddNew.TabIndex = 4
        Me.btnAddNew.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(86, 456)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'tcbDetail
        '
        Me.tcbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.tcbDetail.Controls.Add(Me.gbo_Data)
        Me.tcbDetail.Controls.Add(Me.gbo_Ratio)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(724, 486)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Convertible Preference Share Data Entry"
        '
        'gbo_Data
        '
        Me.gbo_Data.Controls.Add(Me.lblMain)
        Me.gbo_Data.Controls.Add(Me.txtMain)
        Me.gbo_Data.Controls.Add(Me.lblSub)
        Me.gbo_Data.Controls.Add(Me.cboSub)
        Me.gbo_Data.Controls.Add(Me.btnAdd)
        Me.gbo_Data.Controls.Add(Me.lblType)
        Me.gbo_Data.Controls.Add(Me.txtType)
        Me.gbo_Data.Controls.Add(Me.lblDate)
        Me.gbo_Data.Controls.Add(Me.dtpDate)
        Me.gbo_Data.Controls.Add(Me.lblNoIssue)
        Me.gbo_Data.Controls.Add(Me.txtNoIssue)
        Me.gbo_Data.Controls.Add(Me.lblPricw)
        Me.gbo_Data.Controls.Add(Me.txtPrice)
        Me.gbo_Data.Controls.Add(Me.Label4)
        Me.gbo_Data.Controls.Add(Me.cboRed)
        Me.gbo_Data.Controls.Add(Me.lblExpriry)
        Me.gbo_Data.Controls.Add(Me.dtpExpiry)
        Me.gbo_Data.Controls.Add(Me.Label6)
        Me.gbo_Data.Controls.Add(Me.txtDividend)
        Me.gbo_Data.Controls.Add(Me.Label7)
        Me.gbo_Data.Controls.Add(Me.Label5)
        Me.gbo_Data.Controls.Add(Me.txtRemarks)
        Me.gbo_Data.Location = New System.Drawing.Point(6, 6)
        Me.gbo_Data.Name = "gbo_Data"
        Me.gbo_Data.Size = New System.Drawing.Size(711, 185)
        Me.gbo_Data.TabIndex = 0
        Me.gbo_Data.TabStop = False
        Me.gbo_Data.Text = "Data Entry"
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Location = New System.Drawing.Point(21, 26)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Text = "Main Categories of Securities"
        '
        'txtMain
        '
        Me.txtMain.BackColor = System.Drawing.Color.White
        Me.txtMain.Enabled = False
        Me.txtMain.Location = New System.Drawing.Point(185, 23)
        Me.txtMain.Name = "txtMain"
        Me.txtMain.ReadOnly = True
        Me.txtMain.Size = New System.Drawing.Size(158, 20)
        Me.txtMain.TabStop = False
        Me.txtMain.Text = "Preference Share"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(377, 26)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Text = "Sub Categories of Securities"
        '
        'cboSub
        '
        Me.cboSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub.FormattingEnabled = True
        Me.cboSub.Location = New System.Drawing.Point(532, 23)
        Me.cboSub.Name = "cboSub"
        Me.cboSub.Size = New System.Drawing.Size(125, 21)
        Me.cboSub.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(660, 22)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(45, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(21, 52)
        Me.lblType.Name = "lblType"
        Me.lblType.Text = "Type of Share Issue"
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.White
        Me.txtType.Enabled = False
        Me.txtType.Location = New System.Drawing.Point(185, 49)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(158, 20)
        Me.txtType.TabStop = False
        Me.txtType.Text = "Convertible"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(377, 52)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date of Issue"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(532, 49)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 3
        '
        'lblNoIssue
        '
        Me.lblNoIssue.AutoSize = True
        Me.lblNoIssue.Location = New System.Drawing.Point(21, 78)
        Me.lblNoIssue.Name = "lblNoIssue"
        Me.lblNoIssue.Text = "Number of Shares Issued"
        '
        'txtNoIssue
        '
        Me.txtNoIssue.DataType = "Integer"
        Me.txtNoIssue.DecimalPoint = 0
        Me.txtNoIssue.FMergeMaxLength = 13
        Me.txtNoIssue.Location = New System.Drawing.Point(185, 75)
        Me.txtNoIssue.MaxLength = 20
        Me.txtNoIssue.Name = "txtNoIssue"
        Me.txtNoIssue.Size = New System.Drawing.Size(158, 20)
        Me.txtNoIssue.TabIndex = 4
        '
        'lblPricw
        '
        Me.lblPricw.AutoSize = True
        Me.lblPricw.Location = New System.Drawing.Point(377, 78)
        Me.lblPricw.Name = "lblPricw"
        Me.lblPricw.Text = "Issue Price Per Share"
        '
        'txtPrice
        '
        Me.txtPrice.DataType = "Decimal"
        Me.txtPrice.DecimalPoint = 2
        Me.txtPrice.FMergeMaxLength = 8
        Me.txtPrice.Location = New System.Drawing.Point(532, 75)
        Me.txtPrice.MaxLength = 20
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(158, 20)
        Me.txtPrice.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Redeemable"
        '
        'cboRed
        '
        Me.cboRed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRed.FormattingEnabled = True
        Me.cboRed.Items.AddRange(New Object() {"", "Yes", "No"})
        Me.cboRed.Location = New System.Drawing.Point(185, 101)
        Me.cboRed.Name = "cboRed"
        Me.cboRed.Size = New System.Drawing.Size(158, 21)
        Me.cboRed.TabIndex = 6
        '
        'lblExpriry
        '
        Me.lblExpriry.AutoSize = True
        Me.lblExpriry.Location = New System.Drawing.Point(377, 104)
        Me.lblExpriry.Name = "lblExpriry"
        Me.lblExpriry.Text = "Expiry Date"
        '
        'dtpExpiry
        '
        Me.dtpExpiry.CustomFormat = "dd MMM yyyy"
        Me.dtpExpiry.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiry.Location = New System.Drawing.Point(532, 101)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.Size = New System.Drawing.Size(158, 20)
        Me.dtpExpiry.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Dividend Rate"
        '
        'txtDividend
        '
        Me.txtDividend.DataType = "Decimal"
        Me.txtDividend.DecimalPoint = 2
        Me.txtDividend.FMergeMaxLength = 6
        Me.txtDividend.Location = New System.Drawing.Point(185, 127)
        Me.txtDividend.MaxLength = 20
        Me.txtDividend.Name = "txtDividend"
        Me.txtDividend.Size = New System.Drawing.Size(140, 20)
        Me.txtDividend.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(328, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.DataType = "String"
        Me.txtRemarks.FMergeMaxLength = 255
        Me.txtRemarks.Location = New System.Drawing.Point(185, 153)
        Me.txtRemarks.MaxLength = 255
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(505, 20)
        Me.txtRemarks.TabIndex = 9
        '
        'gbo_Ratio
        '
        Me.gbo_Ratio.Controls.Add(Me.lvlratio)
        Me.gbo_Ratio.Controls.Add(Me.Label8)
        Me.gbo_Ratio.Controls.Add(Me.Pn_converR)
        Me.gbo_Ratio.Controls.Add(Me.btnNext)
        Me.gbo_Ratio.Location = New System.Drawing.Point(6, 195)
        Me.gbo_Ratio.Name = "gbo_Ratio"
        Me.gbo_Ratio.Size = New System.Drawing.Size(711, 250)
        Me.gbo_Ratio.TabIndex = 1
        Me.gbo_Ratio.TabStop = False
        Me.gbo_Ratio.Text = "Conversion"
        '
        'lvlratio
        '
        Me.lvlratio.AutoSize = True
        Me.lvlratio.Location = New System.Drawing.Point(21, 20)
        Me.lvlratio.Name = "lvlratio"
        Me.lvlratio.Text = "Conversion Period and Ratio"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(200, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "(No. of Preference Shares converted into No. of Ordinary Shares)"
        '
        'Pn_converR
        '
        Me.Pn_converR.Controls.Add(Me.lblFrom)
        Me.Pn_converR.Controls.Add(Me.lblTo)
        Me.Pn_converR.Controls.Add(Me.lblNoPrefShare)
        Me.Pn_converR.Controls.Add(Me.lblInto)
        Me.Pn_converR.Controls.Add(Me.lblNoOrdShare)
        Me.Pn_converR.Controls.Add(Me.dtpFrom1)
        Me.Pn_converR.Controls.Add(Me.dtpTo1)
        Me.Pn_converR.Controls.Add(Me.txtNoPS1)
        Me.Pn_converR.Controls.Add(Me.txtRatio1)
        Me.Pn_converR.Controls.Add(Me.txtNoOS1)
        Me.Pn_converR.Controls.Add(Me.btnRemove1)
        Me.Pn_converR.Location = New System.Drawing.Point(6, 40)
        Me.Pn_converR.Name = "Pn_converR"
        Me.Pn_converR.Size = New System.Drawing.Size(699, 170)
        Me.Pn_converR.TabIndex = 0
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(31, 5)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(147, 5)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        '
        'lblNoPrefShare
        '
        Me.lblNoPrefShare.AutoSize = True
        Me.lblNoPrefShare.Location = New System.Drawing.Point(270, 5)
        Me.lblNoPrefShare.Name = "lblNoPrefShare"
        Me.lblNoPrefShare.Text = "No. of Pref Shares"
        '
        'lblInto
        '
        Me.lblInto.AutoSize = True
        Me.lblInto.Location = New System.Drawing.Point(380, 26)
        Me.lblInto.Name = "lblInto"
        Me.lblInto.Text = "into"
        '
        'lblNoOrdShare
        '
        Me.lblNoOrdShare.AutoSize = True
        Me.lblNoOrdShare.Location = New System.Drawing.Point(431, 5)
        Me.lblNoOrdShare.Name = "lblNoOrdShare"
        Me.lblNoOrdShare.Text = "No. of Ord Shares"
        '
        'dtpFrom1
        '
        Me.dtpFrom1.Enabled = False
        Me.dtpFrom1.Location = New System.Drawing.Point(31, 23)
        Me.dtpFrom1.Name = "dtpFrom1"
        Me.dtpFrom1.Size = New System.Drawing.Size(110, 20)
        Me.dtpFrom1.TabIndex = 1
        '
        'dtpTo1
        '
        Me.dtpTo1.Location = New System.Drawing.Point(147, 23)
        Me.dtpTo1.Name = "dtpTo1"
        Me.dtpTo1.Size = New System.Drawing.Size(110, 20)
        Me.dtpTo1.TabIndex = 2
        '
        'txtNoPS1
        '
        Me.txtNoPS1.DataType = "integer"
        Me.txtNoPS1.DecimalPoint = 0
        Me.txtNoPS1.FMergeMaxLength = 10
        Me.txtNoPS1.Location = New System.Drawing.Point(270, 23)
        Me.txtNoPS1.MaxLength = 20
        Me.txtNoPS1.Name = "txtNoPS1"
        Me.txtNoPS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoPS1.TabIndex = 3
        '
        'txtRatio1
        '
        Me.txtRatio1.Location = New System.Drawing.Point(376, 23)
        Me.txtRatio1.Name = "txtRatio1"
        Me.txtRatio1.Size = New System.Drawing.Size(50, 20)
        Me.txtRatio1.Visible = False
        '
        'txtNoOS1
        '
        Me.txtNoOS1.DataType = "decimal"
        Me.txtNoOS1.DecimalPoint = 6
        Me.txtNoOS1.FMergeMaxLength = 11
        Me.txtNoOS1.Location = New System.Drawing.Point(431, 23)
        Me.txtNoOS1.MaxLength = 35
        Me.txtNoOS1.Name = "txtNoOS1"
        Me.txtNoOS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoOS1.TabIndex = 4
        '
        'btnRemove1
        '
        Me.btnRemove1.Location = New System.Drawing.Point(552, 23)
        Me.btnRemove1.Name = "btnRemove1"
        Me.btnRemove1.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove1.Text = "Remove"
        Me.btnRemove1.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(6, 218)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(193, 454)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(436, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'PrefFullMarketPriceFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbPreference)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "PrefFullMarketPriceFrm"
        Me.Text = "Issue of Convertible Preference Share"
        Me.tcbPreference.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvPreference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPreferenceS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPrefRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.gbo_Data.ResumeLayout(False)
        Me.gbo_Data.PerformLayout()
        Me.gbo_Ratio.ResumeLayout(False)
        Me.gbo_Ratio.PerformLayout()
        Me.Pn_converR.ResumeLayout(False)
        Me.Pn_converR.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
