<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfitSetupFrm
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
        Me.tbcProfit = New System.Windows.Forms.TabControl()
        Me.Browse = New System.Windows.Forms.TabPage()
        Me.dgvProfit = New LorviRix.TSi_DataGridView()
        Me.btnAdd = New LorviRix.TSi_Button()
        Me.btnDelete = New LorviRix.TSi_Button()
        Me.btnClose = New LorviRix.TSi_Button()
        Me.Detail = New System.Windows.Forms.TabPage()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cboYear = New LorviRix.TSi_ComboBox()
        Me.dgvPeriod = New LorviRix.TSi_DataGridView()
        Me.colPeriodID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPeriod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProfitCon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProfitDcon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSave = New LorviRix.TSi_Button()
        Me.btnCancel = New LorviRix.TSi_Button()
        Me.tbcProfit.SuspendLayout()
        Me.Browse.SuspendLayout()
        CType(Me.dgvProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.SuspendLayout()
        CType(Me.dgvPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcProfit
        '
        Me.tbcProfit.Controls.Add(Me.Browse)
        Me.tbcProfit.Controls.Add(Me.Detail)
        Me.tbcProfit.Location = New System.Drawing.Point(5, 5)
        Me.tbcProfit.Name = "tbcProfit"
        Me.tbcProfit.SelectedIndex = 0
        Me.tbcProfit.Size = New System.Drawing.Size(616, 479)
        Me.tbcProfit.TabIndex = 0
        '
        'Browse
        '
        Me.Browse.Controls.Add(Me.dgvProfit)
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
        'dgvProfit
        '
        Me.dgvProfit.Location = New System.Drawing.Point(12, 12)
        Me.dgvProfit.Name = "dgvProfit"
        Me.dgvProfit.Size = New System.Drawing.Size(584, 395)
        Me.dgvProfit.TabIndex = 0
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
        Me.Detail.Controls.Add(Me.dgvPeriod)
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
        Me.cboYear.Location = New System.Drawing.Point(120, 12)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(200, 21)
        Me.cboYear.TabIndex = 0
        '
        'dgvPeriod
        '
        Me.dgvPeriod.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPeriodID, Me.colPeriod, Me.colProfitCon, Me.colProfitDcon, Me.colTotal})
        Me.dgvPeriod.Location = New System.Drawing.Point(12, 45)
        Me.dgvPeriod.Name = "dgvPeriod"
        Me.dgvPeriod.ReadOnly = False
        Me.dgvPeriod.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPeriod.Size = New System.Drawing.Size(584, 362)
        Me.dgvPeriod.TabIndex = 1
        '
        'colPeriodID
        '
        Me.colPeriodID.Name = "colPeriodID"
        Me.colPeriodID.Visible = False
        '
        'colPeriod
        '
        Me.colPeriod.HeaderText = "Period"
        Me.colPeriod.Name = "colPeriod"
        Me.colPeriod.ReadOnly = True
        Me.colPeriod.Width = 130
        '
        'colProfitCon
        '
        Me.colProfitCon.HeaderText = "Net profit/(loss) from continuing operations"
        Me.colProfitCon.Name = "colProfitCon"
        Me.colProfitCon.Width = 150
        '
        'colProfitDcon
        '
        Me.colProfitDcon.HeaderText = "Net profit/(loss) from discontinued operations"
        Me.colProfitDcon.Name = "colProfitDcon"
        Me.colProfitDcon.Width = 150
        '
        'colTotal
        '
        Me.colTotal.HeaderText = "Total"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.ReadOnly = True
        Me.colTotal.Width = 110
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
        'ProfitSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 489)
        Me.Controls.Add(Me.tbcProfit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ProfitSetupFrm"
        Me.Text = "Net Profit and Loss Data Entry"
        Me.tbcProfit.ResumeLayout(False)
        Me.Browse.ResumeLayout(False)
        CType(Me.dgvProfit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Detail.ResumeLayout(False)
        Me.Detail.PerformLayout()
        CType(Me.dgvPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcProfit As System.Windows.Forms.TabControl
    Friend WithEvents Browse As System.Windows.Forms.TabPage
    Friend WithEvents dgvProfit As LorviRix.TSi_DataGridView
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents Detail As System.Windows.Forms.TabPage
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As LorviRix.TSi_ComboBox
    Friend WithEvents dgvPeriod As LorviRix.TSi_DataGridView
    Friend WithEvents colPeriodID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPeriod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProfitCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProfitDcon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
