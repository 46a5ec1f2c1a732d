Partial Public Class NonPrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tcbPreference As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvPreference As LorviRix.TSi_DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvPrefRed As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddNew As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents gbo_Data As System.Windows.Forms.GroupBox
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblNoIssue As System.Windows.Forms.Label
    Friend WithEvents txtNoIssue As LorviRix.TSi_TextBox
    Friend WithEvents lblPricw As System.Windows.Forms.Label
    Friend WithEvents txtPrice As LorviRix.TSi_TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboRed As System.Windows.Forms.ComboBox
    Friend WithEvents lblExpriry As System.Windows.Forms.Label
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDividend As LorviRix.TSi_TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcbPreference = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgvPreference = New LorviRix.TSi_DataGridView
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
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbPreference.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvPreference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPrefRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_Data.SuspendLayout()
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
        Me.Label3.Text = "Non Convertible Preference Shares Issued"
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 248)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Redemption"
        '
        'dgvPrefRed
        '
        Me.dgvPrefRed.AllowUserToAddRows = False
        Me.dgvPrefRed.AllowUserToDeleteRows = False
        Me.dgvPrefRed.Location = New System.Drawing.Point(5, 264)
        Me.dgvPrefRed.Name = "dgvPrefRed"
        Me.dgvPrefRed.ReadOnly = True
        Me.dgvPrefRed.Size = New System.Drawing.Size(298, 185)
        Me.dgvPrefRed.TabIndex = 2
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
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(724, 486)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Non Convertible Preference Share Data Entry"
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
        Me.txtType.Text = "Non Convertible"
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
        'NonPrefFullMarketPriceFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbPreference)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "NonPrefFullMarketPriceFrm"
        Me.Text = "Issue of Non Convertible Preference Share"
        Me.tcbPreference.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvPreference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPrefRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.gbo_Data.ResumeLayout(False)
        Me.gbo_Data.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

