<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDividend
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
        Me.tbcDiv = New System.Windows.Forms.TabControl()
        Me.Browse = New System.Windows.Forms.TabPage()
        Me.dgvDiv = New LorviRix.TSi_DataGridView()
        Me.btnAdd = New LorviRix.TSi_Button()
        Me.btnDelete = New LorviRix.TSi_Button()
        Me.btnClose = New LorviRix.TSi_Button()
        Me.Detail = New System.Windows.Forms.TabPage()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cboYear = New LorviRix.TSi_ComboBox()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.cboSub = New LorviRix.TSi_ComboBox()
        Me.dgvSchedule = New LorviRix.TSi_DataGridView()
        Me.colMonthID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQuarterID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMonth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBond = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSave = New LorviRix.TSi_Button()
        Me.btnCancel = New LorviRix.TSi_Button()
        Me.tbcDiv.SuspendLayout()
        Me.Browse.SuspendLayout()
        CType(Me.dgvDiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.SuspendLayout()
        CType(Me.dgvSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcDiv
        '
        Me.tbcDiv.Controls.Add(Me.Browse)
        Me.tbcDiv.Controls.Add(Me.Detail)
        Me.tbcDiv.Location = New System.Drawing.Point(5, 5)
        Me.tbcDiv.Name = "tbcDiv"
        Me.tbcDiv.SelectedIndex = 0
        Me.tbcDiv.Size = New System.Drawing.Size(616, 479)
        Me.tbcDiv.TabIndex = 0
        '
        'Browse
        '
        Me.Browse.Controls.Add(Me.dgvDiv)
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
        'dgvDiv
        '
        Me.dgvDiv.Location = New System.Drawing.Point(12, 12)
        Me.dgvDiv.Name = "dgvDiv"
        Me.dgvDiv.Size = New System.Drawing.Size(584, 395)
        Me.dgvDiv.TabIndex = 0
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
        Me.Detail.Controls.Add(Me.lblSub)
        Me.Detail.Controls.Add(Me.cboSub)
        Me.Detail.Controls.Add(Me.dgvSchedule)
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
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(12, 45)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Text = "Subcategory"
        '
        'cboSub
        '
        Me.cboSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub.Location = New System.Drawing.Point(120, 42)
        Me.cboSub.Name = "cboSub"
        Me.cboSub.Size = New System.Drawing.Size(250, 21)
        Me.cboSub.TabIndex = 1
        '
        'dgvSchedule
        '
        Me.dgvSchedule.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMonthID, Me.colQuarterID, Me.colMonth, Me.colBalance, Me.colAmount, Me.colBond})
        Me.dgvSchedule.Location = New System.Drawing.Point(12, 75)
        Me.dgvSchedule.Name = "dgvSchedule"
        Me.dgvSchedule.ReadOnly = False
        Me.dgvSchedule.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvSchedule.Size = New System.Drawing.Size(584, 332)
        Me.dgvSchedule.TabIndex = 2
        '
        'colMonthID
        '
        Me.colMonthID.Name = "colMonthID"
        Me.colMonthID.Visible = False
        '
        'colQuarterID
        '
        Me.colQuarterID.Name = "colQuarterID"
        Me.colQuarterID.Visible = False
        '
        'colMonth
        '
        Me.colMonth.HeaderText = "Month"
        Me.colMonth.Name = "colMonth"
        Me.colMonth.ReadOnly = True
        Me.colMonth.Width = 130
        '
        'colBalance
        '
        Me.colBalance.HeaderText = "Outstanding"
        Me.colBalance.Name = "colBalance"
        Me.colBalance.ReadOnly = True
        Me.colBalance.Width = 140
        '
        'colAmount
        '
        Me.colAmount.HeaderText = "Dividend"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.Width = 140
        '
        'colBond
        '
        Me.colBond.HeaderText = "Bond Discount"
        Me.colBond.Name = "colBond"
        Me.colBond.Width = 140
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
        'frmDividend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 489)
        Me.Controls.Add(Me.tbcDiv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDividend"
        Me.Text = "Dividend / Interest Expenses / Bond Discount Schedule"
        Me.tbcDiv.ResumeLayout(False)
        Me.Browse.ResumeLayout(False)
        CType(Me.dgvDiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Detail.ResumeLayout(False)
        Me.Detail.PerformLayout()
        CType(Me.dgvSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcDiv As System.Windows.Forms.TabControl
    Friend WithEvents Browse As System.Windows.Forms.TabPage
    Friend WithEvents dgvDiv As LorviRix.TSi_DataGridView
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents Detail As System.Windows.Forms.TabPage
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As LorviRix.TSi_ComboBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents dgvSchedule As LorviRix.TSi_DataGridView
    Friend WithEvents colMonthID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQuarterID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMonth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
