<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDaily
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
        Me.tcbDaily = New System.Windows.Forms.TabControl
        Me.tcbDailyB = New System.Windows.Forms.TabPage
        Me.dgvDaily = New LorviRix.TSi_DataGridView
        Me.btnNew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.tcbDailyD = New System.Windows.Forms.TabPage
        Me.gbodataentry = New System.Windows.Forms.GroupBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblTradingDay = New System.Windows.Forms.Label
        Me.chkTradingDay = New LorviRix.TSi_CheckBox
        Me.lblMarketPrice = New System.Windows.Forms.Label
        Me.txtMarketPrice = New LorviRix.TSi_TextBox
        Me.btn_save = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbDaily.SuspendLayout()
        Me.tcbDailyB.SuspendLayout()
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDailyD.SuspendLayout()
        Me.gbodataentry.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcbDaily
        '
        Me.tcbDaily.Controls.Add(Me.tcbDailyB)
        Me.tcbDaily.Controls.Add(Me.tcbDailyD)
        Me.tcbDaily.Location = New System.Drawing.Point(5, 5)
        Me.tcbDaily.Name = "tcbDaily"
        Me.tcbDaily.SelectedIndex = 0
        Me.tcbDaily.Size = New System.Drawing.Size(482, 342)
        Me.tcbDaily.TabIndex = 0
        '
        'tcbDailyB
        '
        Me.tcbDailyB.BackColor = System.Drawing.SystemColors.Window
        Me.tcbDailyB.Controls.Add(Me.dgvDaily)
        Me.tcbDailyB.Controls.Add(Me.btnNew)
        Me.tcbDailyB.Controls.Add(Me.btnDelete)
        Me.tcbDailyB.Controls.Add(Me.btnClose)
        Me.tcbDailyB.Location = New System.Drawing.Point(4, 22)
        Me.tcbDailyB.Name = "tcbDailyB"
        Me.tcbDailyB.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDailyB.Size = New System.Drawing.Size(474, 316)
        Me.tcbDailyB.TabIndex = 0
        Me.tcbDailyB.Text = "Summary"
        '
        'dgvDaily
        '
        Me.dgvDaily.Location = New System.Drawing.Point(5, 5)
        Me.dgvDaily.Name = "dgvDaily"
        Me.dgvDaily.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDaily.Size = New System.Drawing.Size(464, 272)
        Me.dgvDaily.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(5, 283)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(86, 283)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 283)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'tcbDailyD
        '
        Me.tcbDailyD.BackColor = System.Drawing.SystemColors.Window
        Me.tcbDailyD.Controls.Add(Me.gbodataentry)
        Me.tcbDailyD.Controls.Add(Me.btn_save)
        Me.tcbDailyD.Controls.Add(Me.btnCancel)
        Me.tcbDailyD.Location = New System.Drawing.Point(4, 22)
        Me.tcbDailyD.Name = "tcbDailyD"
        Me.tcbDailyD.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDailyD.Size = New System.Drawing.Size(474, 316)
        Me.tcbDailyD.TabIndex = 1
        Me.tcbDailyD.Text = "Market Price Data Entry"
        '
        'gbodataentry
        '
        Me.gbodataentry.Controls.Add(Me.lblDate)
        Me.gbodataentry.Controls.Add(Me.dtpDate)
        Me.gbodataentry.Controls.Add(Me.lblTradingDay)
        Me.gbodataentry.Controls.Add(Me.chkTradingDay)
        Me.gbodataentry.Controls.Add(Me.lblMarketPrice)
        Me.gbodataentry.Controls.Add(Me.txtMarketPrice)
        Me.gbodataentry.Location = New System.Drawing.Point(6, 55)
        Me.gbodataentry.Name = "gbodataentry"
        Me.gbodataentry.Size = New System.Drawing.Size(462, 110)
        Me.gbodataentry.TabIndex = 0
        Me.gbodataentry.TabStop = False
        Me.gbodataentry.Text = "Data Entry"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(21, 26)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(185, 26)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 1
        '
        'lblTradingDay
        '
        Me.lblTradingDay.AutoSize = True
        Me.lblTradingDay.Location = New System.Drawing.Point(21, 52)
        Me.lblTradingDay.Name = "lblTradingDay"
        Me.lblTradingDay.Size = New System.Drawing.Size(64, 13)
        Me.lblTradingDay.TabIndex = 2
        Me.lblTradingDay.Text = "Trading Day"
        '
        'chkTradingDay
        '
        Me.chkTradingDay.AutoSize = True
        Me.chkTradingDay.Checked = True
        Me.chkTradingDay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTradingDay.Location = New System.Drawing.Point(185, 52)
        Me.chkTradingDay.Name = "chkTradingDay"
        Me.chkTradingDay.Size = New System.Drawing.Size(15, 14)
        Me.chkTradingDay.TabIndex = 3
        '
        'lblMarketPrice
        '
        Me.lblMarketPrice.AutoSize = True
        Me.lblMarketPrice.Location = New System.Drawing.Point(21, 78)
        Me.lblMarketPrice.Name = "lblMarketPrice"
        Me.lblMarketPrice.Size = New System.Drawing.Size(67, 13)
        Me.lblMarketPrice.TabIndex = 4
        Me.lblMarketPrice.Text = "Market Price"
        '
        'txtMarketPrice
        '
        Me.txtMarketPrice.DataType = "Decimal"
        Me.txtMarketPrice.DecimalPoint = 4
        Me.txtMarketPrice.FMergeMaxLength = 8
        Me.txtMarketPrice.Location = New System.Drawing.Point(185, 78)
        Me.txtMarketPrice.MaxLength = 20
        Me.txtMarketPrice.Name = "txtMarketPrice"
        Me.txtMarketPrice.Size = New System.Drawing.Size(158, 20)
        Me.txtMarketPrice.TabIndex = 5
        '
        'btn_save
        '
        Me.btn_save.Enabled = False
        Me.btn_save.Location = New System.Drawing.Point(150, 171)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_save.TabIndex = 1
        Me.btn_save.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(250, 171)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmDaily
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(492, 352)
        Me.Controls.Add(Me.tcbDaily)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDaily"
        Me.Text = "Daily Market Price Data Input"
        Me.tcbDaily.ResumeLayout(False)
        Me.tcbDailyB.ResumeLayout(False)
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDailyD.ResumeLayout(False)
        Me.gbodataentry.ResumeLayout(False)
        Me.gbodataentry.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcbDaily As System.Windows.Forms.TabControl
    Friend WithEvents tcbDailyB As System.Windows.Forms.TabPage
    Friend WithEvents dgvDaily As LorviRix.TSi_DataGridView
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents tcbDailyD As System.Windows.Forms.TabPage
    Friend WithEvents gbodataentry As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblTradingDay As System.Windows.Forms.Label
    Friend WithEvents chkTradingDay As LorviRix.TSi_CheckBox
    Friend WithEvents lblMarketPrice As System.Windows.Forms.Label
    Friend WithEvents txtMarketPrice As LorviRix.TSi_TextBox
    Friend WithEvents btn_save As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
