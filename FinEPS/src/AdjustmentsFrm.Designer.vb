<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdjustmentsFrm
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
        Me.tbcAdjust = New System.Windows.Forms.TabControl()
        Me.Browse = New System.Windows.Forms.TabPage()
        Me.dgvAdjust = New LorviRix.TSi_DataGridView()
        Me.btnAdd = New LorviRix.TSi_Button()
        Me.btnDelete = New LorviRix.TSi_Button()
        Me.btnClose = New LorviRix.TSi_Button()
        Me.Detail = New System.Windows.Forms.TabPage()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cboYear = New LorviRix.TSi_ComboBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cboPeriod = New LorviRix.TSi_ComboBox()
        Me.lblJournal = New System.Windows.Forms.Label()
        Me.txtJournal = New LorviRix.TSi_TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.txtDesc = New LorviRix.TSi_TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New LorviRix.TSi_TextBox()
        Me.btnSave = New LorviRix.TSi_Button()
        Me.btnCancel = New LorviRix.TSi_Button()
        Me.tbcAdjust.SuspendLayout()
        Me.Browse.SuspendLayout()
        CType(Me.dgvAdjust, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcAdjust
        '
        Me.tbcAdjust.Controls.Add(Me.Browse)
        Me.tbcAdjust.Controls.Add(Me.Detail)
        Me.tbcAdjust.Location = New System.Drawing.Point(5, 5)
        Me.tbcAdjust.Name = "tbcAdjust"
        Me.tbcAdjust.SelectedIndex = 0
        Me.tbcAdjust.Size = New System.Drawing.Size(616, 479)
        Me.tbcAdjust.TabIndex = 0
        '
        'Browse
        '
        Me.Browse.Controls.Add(Me.dgvAdjust)
        Me.Browse.Controls.Add(Me.btnAdd)
        Me.Browse.Controls.Add(Me.btnDelete)
        Me.Browse.Controls.Add(Me.btnClose)
        Me.Browse.Name = "Browse"
        Me.Browse.Padding = New System.Windows.Forms.Padding(3)
        Me.Browse.Size = New System.Drawing.Size(608, 453)
        Me.Browse.TabIndex = 0
        Me.Browse.Text = "Summary"
        Me.Browse.UseVisualStyleBackColor = True
        '
        'dgvAdjust
        '
        Me.dgvAdjust.Location = New System.Drawing.Point(12, 12)
        Me.dgvAdjust.Name = "dgvAdjust"
        Me.dgvAdjust.Size = New System.Drawing.Size(584, 395)
        Me.dgvAdjust.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 417)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 26)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(93, 417)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 26)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(174, 417)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 26)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'Detail
        '
        Me.Detail.Controls.Add(Me.lblYear)
        Me.Detail.Controls.Add(Me.cboYear)
        Me.Detail.Controls.Add(Me.lblPeriod)
        Me.Detail.Controls.Add(Me.cboPeriod)
        Me.Detail.Controls.Add(Me.lblJournal)
        Me.Detail.Controls.Add(Me.txtJournal)
        Me.Detail.Controls.Add(Me.lblDesc)
        Me.Detail.Controls.Add(Me.txtDesc)
        Me.Detail.Controls.Add(Me.lblAmount)
        Me.Detail.Controls.Add(Me.txtAmount)
        Me.Detail.Controls.Add(Me.btnSave)
        Me.Detail.Controls.Add(Me.btnCancel)
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New System.Windows.Forms.Padding(3)
        Me.Detail.Size = New System.Drawing.Size(608, 453)
        Me.Detail.TabIndex = 1
        Me.Detail.Text = "Detail"
        Me.Detail.UseVisualStyleBackColor = True
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(12, 15)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Text = "Financial Year"
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(140, 12)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(200, 21)
        Me.cboYear.TabIndex = 0
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.Location = New System.Drawing.Point(12, 45)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Text = "Period"
        '
        'cboPeriod
        '
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Location = New System.Drawing.Point(140, 42)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(200, 21)
        Me.cboPeriod.TabIndex = 1
        '
        'lblJournal
        '
        Me.lblJournal.AutoSize = True
        Me.lblJournal.Location = New System.Drawing.Point(12, 75)
        Me.lblJournal.Name = "lblJournal"
        Me.lblJournal.Text = "Journal ID"
        '
        'txtJournal
        '
        Me.txtJournal.Location = New System.Drawing.Point(140, 72)
        Me.txtJournal.Name = "txtJournal"
        Me.txtJournal.Size = New System.Drawing.Size(200, 21)
        Me.txtJournal.TabIndex = 2
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 105)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Text = "Short Description"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(140, 102)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(300, 21)
        Me.txtDesc.TabIndex = 3
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(12, 135)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Text = "Amount"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(140, 132)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(200, 21)
        Me.txtAmount.TabIndex = 4
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 417)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 26)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(93, 417)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'AdjustmentsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 489)
        Me.Controls.Add(Me.tbcAdjust)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AdjustmentsFrm"
        Me.Text = "EPS adjustments on Earnings"
        Me.tbcAdjust.ResumeLayout(False)
        Me.Browse.ResumeLayout(False)
        CType(Me.dgvAdjust, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Detail.ResumeLayout(False)
        Me.Detail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcAdjust As System.Windows.Forms.TabControl
    Friend WithEvents Browse As System.Windows.Forms.TabPage
    Friend WithEvents dgvAdjust As LorviRix.TSi_DataGridView
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents Detail As System.Windows.Forms.TabPage
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As LorviRix.TSi_ComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cboPeriod As LorviRix.TSi_ComboBox
    Friend WithEvents lblJournal As System.Windows.Forms.Label
    Friend WithEvents txtJournal As LorviRix.TSi_TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtDesc As LorviRix.TSi_TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
