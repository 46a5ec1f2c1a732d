<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionConv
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcbConv = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.lblDGVMain = New System.Windows.Forms.Label
        Me.dgvOption = New LorviRix.TSi_DataGridView
        Me.lblConv = New System.Windows.Forms.Label
        Me.dgvConv = New LorviRix.TSi_DataGridView
        Me.btnaddnew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.tcbDetail = New System.Windows.Forms.TabPage
        Me.gbo_data = New System.Windows.Forms.GroupBox
        Me.lblSub = New System.Windows.Forms.Label
        Me.txtSub = New System.Windows.Forms.TextBox
        Me.lblIssue = New System.Windows.Forms.Label
        Me.txtIssueDate = New System.Windows.Forms.TextBox
        Me.lblBalance = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblNoOption = New System.Windows.Forms.Label
        Me.txtNoOption = New LorviRix.TSi_TextBox
        Me.lblRatio = New System.Windows.Forms.Label
        Me.txtRatio = New System.Windows.Forms.TextBox
        Me.lblPrice = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblNoOS = New System.Windows.Forms.Label
        Me.txtNoOS = New System.Windows.Forms.TextBox
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbConv.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_data.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcbConv
        '
        Me.tcbConv.Controls.Add(Me.tcbBrowse)
        Me.tcbConv.Controls.Add(Me.tcbDetail)
        Me.tcbConv.Location = New System.Drawing.Point(5, 5)
        Me.tcbConv.Name = "tcbConv"
        Me.tcbConv.SelectedIndex = 0
        Me.tcbConv.Size = New System.Drawing.Size(732, 512)
        Me.tcbConv.TabIndex = 0
        '
        'tcbBrowse
        '
        Me.tcbBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.tcbBrowse.Controls.Add(Me.lblDGVMain)
        Me.tcbBrowse.Controls.Add(Me.dgvOption)
        Me.tcbBrowse.Controls.Add(Me.lblConv)
        Me.tcbBrowse.Controls.Add(Me.dgvConv)
        Me.tcbBrowse.Controls.Add(Me.btnaddnew)
        Me.tcbBrowse.Controls.Add(Me.btnDelete)
        Me.tcbBrowse.Controls.Add(Me.btnClose)
        Me.tcbBrowse.Location = New System.Drawing.Point(4, 22)
        Me.tcbBrowse.Name = "tcbBrowse"
        Me.tcbBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbBrowse.Size = New System.Drawing.Size(724, 486)
        Me.tcbBrowse.TabIndex = 0
        Me.tcbBrowse.Text = "Summary"
        '
        'lblDGVMain
        '
        Me.lblDGVMain.AutoSize = True
        Me.lblDGVMain.Location = New System.Drawing.Point(5, 5)
        Me.lblDGVMain.Name = "lblDGVMain"
        Me.lblDGVMain.Text = "Option Issued"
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
        'lblConv
        '
        Me.lblConv.AutoSize = True
        Me.lblConv.Location = New System.Drawing.Point(5, 248)
        Me.lblConv.Name = "lblConv"
        Me.lblConv.Text = "Exercise"
        '
        'dgvConv
        '
        Me.dgvConv.AllowUserToAddRows = False
        Me.dgvConv.AllowUserToDeleteRows = False
        Me.dgvConv.Location = New System.Drawing.Point(5, 264)
        Me.dgvConv.MultiSelect = False
        Me.dgvConv.Name = "dgvConv"
        Me.dgvConv.ReadOnly = True
        Me.dgvConv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConv.Size = New System.Drawing.Size(714, 185)
        Me.dgvConv.TabIndex = 2
        '
        'btnaddnew
        '
        Me.btnaddnew.Location = New System.Drawing.Point(5, 456)
        Me.btnaddnew.Name = "btnaddnew"
        Me.btnaddnew.Size = New System.Drawing.Size(75, 23)
        Me.btnaddnew.TabIndex = 3
        Me.btnaddnew.Text = "New"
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
        Me.tcbDetail.Controls.Add(Me.gbo_data)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(724, 486)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Exercise of Option Data Entry"
        '
        'gbo_data
        '
        Me.gbo_data.Controls.Add(Me.lblSub)
        Me.gbo_data.Controls.Add(Me.txtSub)
        Me.gbo_data.Controls.Add(Me.lblIssue)
        Me.gbo_data.Controls.Add(Me.txtIssueDate)
        Me.gbo_data.Controls.Add(Me.lblBalance)
        Me.gbo_data.Controls.Add(Me.txtBalance)
        Me.gbo_data.Controls.Add(Me.lblDate)
        Me.gbo_data.Controls.Add(Me.dtpDate)
        Me.gbo_data.Controls.Add(Me.lblNoOption)
        Me.gbo_data.Controls.Add(Me.txtNoOption)
        Me.gbo_data.Controls.Add(Me.lblRatio)
        Me.gbo_data.Controls.Add(Me.txtRatio)
        Me.gbo_data.Controls.Add(Me.lblPrice)
        Me.gbo_data.Controls.Add(Me.txtPrice)
        Me.gbo_data.Controls.Add(Me.lblNoOS)
        Me.gbo_data.Controls.Add(Me.txtNoOS)
        Me.gbo_data.Location = New System.Drawing.Point(6, 6)
        Me.gbo_data.Name = "gbo_data"
        Me.gbo_data.Size = New System.Drawing.Size(711, 160)
        Me.gbo_data.TabIndex = 0
        Me.gbo_data.TabStop = False
        Me.gbo_data.Text = "Data Entry"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(21, 26)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Text = "Type of Securities"
        '
        'txtSub
        '
        Me.txtSub.BackColor = System.Drawing.Color.White
        Me.txtSub.Location = New System.Drawing.Point(185, 23)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.ReadOnly = True
        Me.txtSub.Size = New System.Drawing.Size(158, 20)
        Me.txtSub.TabStop = False
        '
        'lblIssue
        '
        Me.lblIssue.AutoSize = True
        Me.lblIssue.Location = New System.Drawing.Point(21, 52)
        Me.lblIssue.Name = "lblIssue"
        Me.lblIssue.Text = "Date of Issue"
        '
        'txtIssueDate
        '
        Me.txtIssueDate.BackColor = System.Drawing.Color.White
        Me.txtIssueDate.Location = New System.Drawing.Point(185, 49)
        Me.txtIssueDate.Name = "txtIssueDate"
        Me.txtIssueDate.ReadOnly = True
        Me.txtIssueDate.Size = New System.Drawing.Size(158, 20)
        Me.txtIssueDate.TabStop = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(21, 78)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Text = "Balance"
        '
        'txtBalance
        '
        Me.txtBalance.BackColor = System.Drawing.Color.White
        Me.txtBalance.Location = New System.Drawing.Point(185, 75)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(158, 20)
        Me.txtBalance.TabStop = False
        Me.txtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(21, 104)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date of Exercise"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(185, 101)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 1
        '
        'lblNoOption
        '
        Me.lblNoOption.AutoSize = True
        Me.lblNoOption.Location = New System.Drawing.Point(21, 130)
        Me.lblNoOption.Name = "lblNoOption"
        Me.lblNoOption.Text = "No. of Option"
        '
        'txtNoOption
        '
        Me.txtNoOption.DataType = "Integer"
        Me.txtNoOption.FMergeMaxLength = 13
        Me.txtNoOption.Location = New System.Drawing.Point(185, 127)
        Me.txtNoOption.MaxLength = 20
        Me.txtNoOption.Name = "txtNoOption"
        Me.txtNoOption.Size = New System.Drawing.Size(158, 20)
        Me.txtNoOption.TabIndex = 2
        Me.txtNoOption.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRatio
        '
        Me.lblRatio.AutoSize = True
        Me.lblRatio.Location = New System.Drawing.Point(377, 26)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Text = "Exercise Ratio (x,y)"
        '
        'txtRatio
        '
        Me.txtRatio.BackColor = System.Drawing.Color.White
        Me.txtRatio.Location = New System.Drawing.Point(532, 23)
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.ReadOnly = True
        Me.txtRatio.Size = New System.Drawing.Size(158, 20)
        Me.txtRatio.TabStop = False
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(377, 52)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Text = "Exercise Price"
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.Location = New System.Drawing.Point(532, 49)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = True
        Me.txtPrice.Size = New System.Drawing.Size(158, 20)
        Me.txtPrice.TabStop = False
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNoOS
        '
        Me.lblNoOS.AutoSize = True
        Me.lblNoOS.Location = New System.Drawing.Point(377, 78)
        Me.lblNoOS.Name = "lblNoOS"
        Me.lblNoOS.Text = "No. of Ordinary Shares"
        '
        'txtNoOS
        '
        Me.txtNoOS.BackColor = System.Drawing.Color.White
        Me.txtNoOS.Location = New System.Drawing.Point(532, 75)
        Me.txtNoOS.Name = "txtNoOS"
        Me.txtNoOS.ReadOnly = True
        Me.txtNoOS.Size = New System.Drawing.Size(158, 20)
        Me.txtNoOS.TabStop = False
        Me.txtNoOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(6, 172)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(87, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmOptionConv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbConv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOptionConv"
        Me.Text = "Option Conversion"
        Me.tcbConv.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.gbo_data.ResumeLayout(False)
        Me.gbo_data.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcbConv As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents lblDGVMain As System.Windows.Forms.Label
    Friend WithEvents dgvOption As LorviRix.TSi_DataGridView
    Friend WithEvents lblConv As System.Windows.Forms.Label
    Friend WithEvents dgvConv As LorviRix.TSi_DataGridView
    Friend WithEvents btnaddnew As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents gbo_data As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents lblIssue As System.Windows.Forms.Label
    Friend WithEvents txtIssueDate As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblNoOption As System.Windows.Forms.Label
    Friend WithEvents txtNoOption As LorviRix.TSi_TextBox
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents txtRatio As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblNoOS As System.Windows.Forms.Label
    Friend WithEvents txtNoOS As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
