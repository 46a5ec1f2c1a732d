Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tcbOption As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents lblIssued As System.Windows.Forms.Label
    Friend WithEvents dgvOption As LorviRix.TSi_DataGridView
    Friend WithEvents lblExercise As System.Windows.Forms.Label
    Friend WithEvents dgvConvert As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddNew As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents gbo_Data As System.Windows.Forms.GroupBox
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblNoIssue As System.Windows.Forms.Label
    Friend WithEvents txtNoIssue As LorviRix.TSi_TextBox
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents gbo_Ratio As System.Windows.Forms.GroupBox
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents pnRatio As System.Windows.Forms.Panel
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblNoPS As System.Windows.Forms.Label
    Friend WithEvents lblNoOS As System.Windows.Forms.Label
    Friend WithEvents dtpFrom1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpTo1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents txtPrice1 As LorviRix.TSi_TextBox
    Friend WithEvents txtNoPS1 As LorviRix.TSi_TextBox
    Friend WithEvents txtNoOS1 As LorviRix.TSi_TextBox
    Friend WithEvents txtExPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRatio1 As System.Windows.Forms.TextBox
    Friend WithEvents btnRemove1 As LorviRix.TSi_Button
    Friend WithEvents btnNext As LorviRix.TSi_Button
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
        Me.tcbOption = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.lblIssued = New System.Windows.Forms.Label
        Me.dgvOption = New LorviRix.TSi_DataGridView
        Me.lblExercise = New System.Windows.Forms.Label
        Me.dgvConvert = New System.Windows.Forms.DataGridView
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
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblNoIssue = New System.Windows.Forms.Label
        Me.txtNoIssue = New LorviRix.TSi_TextBox
        Me.lblExpiry = New System.Windows.Forms.Label
        Me.dtpExpiry = New LorviRix.TSi_DateTimePicker
        Me.gbo_Ratio = New System.Windows.Forms.GroupBox
        Me.lblRatio = New System.Windows.Forms.Label
        Me.pnRatio = New System.Windows.Forms.Panel
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.lblNoPS = New System.Windows.Forms.Label
        Me.lblNoOS = New System.Windows.Forms.Label
        Me.dtpFrom1 = New LorviRix.TSi_DateTimePicker
        Me.dtpTo1 = New LorviRix.TSi_DateTimePicker
        Me.txtPrice1 = New LorviRix.TSi_TextBox
        Me.txtNoPS1 = New LorviRix.TSi_TextBox
        Me.txtNoOS1 = New LorviRix.TSi_TextBox
        Me.txtExPrice1 = New System.Windows.Forms.TextBox
        Me.txtRatio1 = New System.Windows.Forms.TextBox
        Me.btnRemove1 = New LorviRix.TSi_Button
        Me.btnNext = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbOption.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConvert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_Data.SuspendLayout()
        Me.gbo_Ratio.SuspendLayout()
        Me.pnRatio.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcbOption
        '
        Me.tcbOption.Controls.Add(Me.tcbBrowse)
        Me.tcbOption.Controls.Add(Me.tcbDetail)
        Me.tcbOption.Location = New System.Drawing.Point(5, 5)
        Me.tcbOption.Name = "tcbOption"
        Me.tcbOption.SelectedIndex = 0
        Me.tcbOption.Size = New System.Drawing.Size(732, 512)
        Me.tcbOption.TabIndex = 0
        '
        'tcbBrowse
        '
        Me.tcbBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.tcbBrowse.Controls.Add(Me.lblIssued)
        Me.tcbBrowse.Controls.Add(Me.dgvOption)
        Me.tcbBrowse.Controls.Add(Me.lblExercise)
        Me.tcbBrowse.Controls.Add(Me.dgvConvert)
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
        'lblIssued
        '
        Me.lblIssued.AutoSize = True
        Me.lblIssued.Location = New System.Drawing.Point(5, 5)
        Me.lblIssued.Name = "lblIssued"
        Me.lblIssued.Text = "Options Issued"
        '
        'dgvOption
        '
        Me.dgvOption.AllowUserToAddRows = False
        Me.dgvOption.AllowUserToDeleteRows = False
        Me.dgvOption.Location = New System.Drawing.Point(5, 21)
        Me.dgvOption.MultiSelect = False
        Me.dgvOption.Name = "dgvOption"
        Me.dgvOption.ReadOnly = True
        Me.dgvOption.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOption.Size = New System.Drawing.Size(714, 220)
        Me.dgvOption.TabIndex = 1
        '
        'lblExercise
        '
        Me.lblExercise.AutoSize = True
        Me.lblExercise.Location = New System.Drawing.Point(5, 248)
        Me.lblExercise.Name = "lblExercise"
        Me.lblExercise.Text = "Exercise"
        '
        'dgvConvert
        '
        Me.dgvConvert.AllowUserToAddRows = False
        Me.dgvConvert.AllowUserToDeleteRows = False
        Me.dgvConvert.Location = New System.Drawing.Point(5, 264)
        Me.dgvConvert.Name = "dgvConvert"
        Me.dgvConvert.ReadOnly = True
        Me.dgvConvert.Size = New System.Drawing.Size(714, 185)
        Me.dgvConvert.TabIndex = 2
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(5, 456)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 23)
        Me.btnAddNew.TabIndex = 3
        Me.btnAddNew.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(86, 456)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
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
        Me.tcbDetail.Text = "Option Data Entry"
        '
        'gbo_Data
        '
        Me.gbo_Data.Controls.Add(Me.lblMain)
        Me.gbo_Data.Controls.Add(Me.txtMain)
        Me.gbo_Data.Controls.Add(Me.lblSub)
        Me.gbo_Data.Controls.Add(Me.cboSub)
        Me.gbo_Data.Controls.Add(Me.btnAdd)
        Me.gbo_Data.Controls.Add(Me.lblDate)
        Me.gbo_Data.Controls.Add(Me.dtpDate)
        Me.gbo_Data.Controls.Add(Me.lblNoIssue)
        Me.gbo_Data.Controls.Add(Me.txtNoIssue)
        Me.gbo_Data.Controls.Add(Me.lblExpiry)
        Me.gbo_Data.Controls.Add(Me.dtpExpiry)
        Me.gbo_Data.Location = New System.Drawing.Point(6, 6)
        Me.gbo_Data.Name = "gbo_Data"
        Me.gbo_Data.Size = New System.Drawing.Size(711, 107)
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
        Me.txtMain.Text = "Option"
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
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(21, 52)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date of Issue"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(185, 49)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 3
        '
        'lblNoIssue
        '
        Me.lblNoIssue.AutoSize = True
        Me.lblNoIssue.Location = New System.Drawing.Point(377, 52)
        Me.lblNoIssue.Name = "lblNoIssue"
        Me.lblNoIssue.Text = "Number of Options Issued"
        '
        'txtNoIssue
        '
        Me.txtNoIssue.DataType = "Integer"
        Me.txtNoIssue.DecimalPoint = 0
        Me.txtNoIssue.FMergeMaxLength = 13
        Me.txtNoIssue.Location = New System.Drawing.Point(532, 49)
        Me.txtNoIssue.MaxLength = 20
        Me.txtNoIssue.Name = "txtNoIssue"
        Me.txtNoIssue.Size = New System.Drawing.Size(158, 20)
        Me.txtNoIssue.TabIndex = 4
        '
        'lblExpiry
        '
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.Location = New System.Drawing.Point(21, 78)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Text = "Expiry Date"
        '
        'dtpExpiry
        '
        Me.dtpExpiry.CustomFormat = "dd MMM yyyy"
        Me.dtpExpiry.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiry.Location = New System.Drawing.Point(185, 75)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.Size = New System.Drawing.Size(158, 20)
        Me.dtpExpiry.TabIndex = 5
        '
        'gbo_Ratio
        '
        Me.gbo_Ratio.Controls.Add(Me.lblRatio)
        Me.gbo_Ratio.Controls.Add(Me.pnRatio)
        Me.gbo_Ratio.Controls.Add(Me.btnNext)
        Me.gbo_Ratio.Location = New System.Drawing.Point(6, 117)
        Me.gbo_Ratio.Name = "gbo_Ratio"
        Me.gbo_Ratio.Size = New System.Drawing.Size(711, 328)
        Me.gbo_Ratio.TabIndex = 1
        Me.gbo_Ratio.TabStop = False
        Me.gbo_Ratio.Text = "Exercise"
        '
        'lblRatio
        '
        Me.lblRatio.AutoSize = True
        Me.lblRatio.Location = New System.Drawing.Point(21, 20)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Text = "Exercise Period, Exercise Price and Ratio (No. of Options exercised into No. of Ordinary Shares)"
        '
        'pnRatio
        '
        Me.pnRatio.Controls.Add(Me.lblFrom)
        Me.pnRatio.Controls.Add(Me.lblTo)
        Me.pnRatio.Controls.Add(Me.lblPrice)
        Me.pnRatio.Controls.Add(Me.lblNoPS)
        Me.pnRatio.Controls.Add(Me.lblNoOS)
        Me.pnRatio.Controls.Add(Me.dtpFrom1)
        Me.pnRatio.Controls.Add(Me.dtpTo1)
        Me.pnRatio.Controls.Add(Me.txtPrice1)
        Me.pnRatio.Controls.Add(Me.txtNoPS1)
        Me.pnRatio.Controls.Add(Me.txtNoOS1)
        Me.pnRatio.Controls.Add(Me.txtExPrice1)
        Me.pnRatio.Controls.Add(Me.txtRatio1)
        Me.pnRatio.Controls.Add(Me.btnRemove1)
        Me.pnRatio.Location = New System.Drawing.Point(6, 40)
        Me.pnRatio.Name = "pnRatio"
        Me.pnRatio.Size = New System.Drawing.Size(699, 250)
        Me.pnRatio.TabIndex = 0
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(5, 5)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(121, 5)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(237, 5)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Text = "Exercise Price"
        '
        'lblNoPS
        '
        Me.lblNoPS.AutoSize = True
        Me.lblNoPS.Location = New System.Drawing.Point(343, 5)
        Me.lblNoPS.Name = "lblNoPS"
        Me.lblNoPS.Text = "No. of Options"
        '
        'lblNoOS
        '
        Me.lblNoOS.AutoSize = True
        Me.lblNoOS.Location = New System.Drawing.Point(449, 5)
        Me.lblNoOS.Name = "lblNoOS"
        Me.lblNoOS.Text = "No. of Ord Shares"
        '
        'dtpFrom1
        '
        Me.dtpFrom1.CustomFormat = "dd MMM yyyy"
        Me.dtpFrom1.Enabled = False
        Me.dtpFrom1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom1.Location = New System.Drawing.Point(5, 23)
        Me.dtpFrom1.Name = "dtpFrom1"
        Me.dtpFrom1.Size = New System.Drawing.Size(110, 20)
        Me.dtpFrom1.TabIndex = 1
        '
        'dtpTo1
        '
        Me.dtpTo1.CustomFormat = "dd MMM yyyy"
        Me.dtpTo1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo1.Location = New System.Drawing.Point(121, 23)
        Me.dtpTo1.Name = "dtpTo1"
        Me.dtpTo1.Size = New System.Drawing.Size(110, 20)
        Me.dtpTo1.TabIndex = 2
        '
        'txtPrice1
        '
        Me.txtPrice1.DataType = "decimal"
        Me.txtPrice1.DecimalPoint = 4
        Me.txtPrice1.FMergeMaxLength = 11
        Me.txtPrice1.Location = New System.Drawing.Point(237, 23)
        Me.txtPrice1.MaxLength = 20
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Size = New System.Drawing.Size(100, 20)
        Me.txtPrice1.TabIndex = 3
        '
        'txtNoPS1
        '
        Me.txtNoPS1.DataType = "decimal"
        Me.txtNoPS1.DecimalPoint = 2
        Me.txtNoPS1.FMergeMaxLength = 11
        Me.txtNoPS1.Location = New System.Drawing.Point(343, 23)
        Me.txtNoPS1.MaxLength = 20
        Me.txtNoPS1.Name = "txtNoPS1"
        Me.txtNoPS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoPS1.TabIndex = 4
        '
        'txtNoOS1
        '
        Me.txtNoOS1.DataType = "decimal"
        Me.txtNoOS1.DecimalPoint = 6
        Me.txtNoOS1.FMergeMaxLength = 11
        Me.txtNoOS1.Location = New System.Drawing.Point(449, 23)
        Me.txtNoOS1.MaxLength = 35
        Me.txtNoOS1.Name = "txtNoOS1"
        Me.txtNoOS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoOS1.TabIndex = 5
        '
        'txtExPrice1
        '
        Me.txtExPrice1.Location = New System.Drawing.Point(555, 23)
        Me.txtExPrice1.Name = "txtExPrice1"
        Me.txtExPrice1.Size = New System.Drawing.Size(20, 20)
        Me.txtExPrice1.Visible = False
        '
        'txtRatio1
        '
        Me.txtRatio1.Location = New System.Drawing.Point(555, 23)
        Me.txtRatio1.Name = "txtRatio1"
        Me.txtRatio1.Size = New System.Drawing.Size(20, 20)
        Me.txtRatio1.Visible = False
        '
        'btnRemove1
        '
        Me.btnRemove1.Location = New System.Drawing.Point(555, 22)
        Me.btnRemove1.Name = "btnRemove1"
        Me.btnRemove1.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove1.Text = "Remove"
        Me.btnRemove1.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(6, 297)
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
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbOption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOption"
        Me.Text = "Issue of Option"
        Me.tcbOption.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConvert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.gbo_Data.ResumeLayout(False)
        Me.gbo_Data.PerformLayout()
        Me.gbo_Ratio.ResumeLayout(False)
        Me.gbo_Ratio.PerformLayout()
        Me.pnRatio.ResumeLayout(False)
        Me.pnRatio.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
