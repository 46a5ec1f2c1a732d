<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDailyRange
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
        Me.gbRange = New System.Windows.Forms.GroupBox
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtpStart = New LorviRix.TSi_DateTimePicker
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtpEnd = New LorviRix.TSi_DateTimePicker
        Me.btnFill = New LorviRix.TSi_Button
        Me.dgvDaily = New LorviRix.TSi_DataGridView
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.gbRange.SuspendLayout()
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbRange
        '
        Me.gbRange.Controls.Add(Me.lblStart)
        Me.gbRange.Controls.Add(Me.dtpStart)
        Me.gbRange.Controls.Add(Me.lblEnd)
        Me.gbRange.Controls.Add(Me.dtpEnd)
        Me.gbRange.Controls.Add(Me.btnFill)
        Me.gbRange.Location = New System.Drawing.Point(5, 5)
        Me.gbRange.Name = "gbRange"
        Me.gbRange.Size = New System.Drawing.Size(482, 80)
        Me.gbRange.TabIndex = 0
        Me.gbRange.TabStop = False
        Me.gbRange.Text = "Date Range"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(15, 22)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(55, 13)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start Date"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "dd MMM yyyy"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(90, 20)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(130, 20)
        Me.dtpStart.TabIndex = 1
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(15, 50)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(52, 13)
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "End Date"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "dd MMM yyyy"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(90, 48)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(130, 20)
        Me.dtpEnd.TabIndex = 3
        '
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(250, 46)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(100, 23)
        Me.btnFill.TabIndex = 4
        Me.btnFill.Text = "List Days"
        '
        'dgvDaily
        '
        Me.dgvDaily.Location = New System.Drawing.Point(5, 91)
        Me.dgvDaily.Name = "dgvDaily"
        Me.dgvDaily.ReadOnly = False
        Me.dgvDaily.Size = New System.Drawing.Size(482, 300)
        Me.dgvDaily.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(5, 397)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(86, 397)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'frmDailyRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(492, 426)
        Me.Controls.Add(Me.gbRange)
        Me.Controls.Add(Me.dgvDaily)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDailyRange"
        Me.Text = "Data Input by Date Range"
        Me.gbRange.ResumeLayout(False)
        Me.gbRange.PerformLayout()
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbRange As System.Windows.Forms.GroupBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As LorviRix.TSi_DateTimePicker
    Friend WithEvents btnFill As LorviRix.TSi_Button
    Friend WithEvents dgvDaily As LorviRix.TSi_DataGridView
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
End Class
