<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemSettingsFrm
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
        Me.gboProfit = New System.Windows.Forms.GroupBox
        Me.rboQtr = New LorviRix.TSi_RadioButton
        Me.rboMon = New LorviRix.TSi_RadioButton
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.gboCalMrkPrice = New System.Windows.Forms.GroupBox
        Me.rbtnNormal = New LorviRix.TSi_RadioButton
        Me.rbtnSpecify = New LorviRix.TSi_RadioButton
        Me.gboRightIssue = New System.Windows.Forms.GroupBox
        Me.gboConvSecurities = New System.Windows.Forms.GroupBox
        Me.gboSplit = New System.Windows.Forms.GroupBox
        Me.rbtnNoSplit = New LorviRix.TSi_RadioButton
        Me.rbtnSplit = New LorviRix.TSi_RadioButton
        Me.rbtnConvSecuritiesNo = New LorviRix.TSi_RadioButton
        Me.rbtnConvSecuritiesYes = New LorviRix.TSi_RadioButton
        Me.gboProfit.SuspendLayout()
        Me.gboCalMrkPrice.SuspendLayout()
        Me.gboRightIssue.SuspendLayout()
        Me.gboConvSecurities.SuspendLayout()
        Me.gboSplit.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboProfit
        '
        Me.gboProfit.Controls.Add(Me.rboQtr)
        Me.gboProfit.Controls.Add(Me.rboMon)
        Me.gboProfit.Location = New System.Drawing.Point(5, 5)
        Me.gboProfit.Name = "gboProfit"
        Me.gboProfit.Size = New System.Drawing.Size(260, 55)
        Me.gboProfit.TabIndex = 1
        Me.gboProfit.TabStop = False
        Me.gboProfit.Text = "Input Mode For  Financial Result"
        '
        'rboQtr
        '
        Me.rboQtr.AutoSize = True
        Me.rboQtr.Location = New System.Drawing.Point(149, 25)
        Me.rboQtr.Name = "rboQtr"
        Me.rboQtr.Size = New System.Drawing.Size(67, 17)
        Me.rboQtr.TabIndex = 3
        Me.rboQtr.TabStop = True
        Me.rboQtr.Text = "Quarterly"
        Me.rboQtr.UseVisualStyleBackColor = True
        '
        'rboMon
        '
        Me.rboMon.AutoSize = True
        Me.rboMon.Location = New System.Drawing.Point(21, 25)
        Me.rboMon.Name = "rboMon"
        Me.rboMon.Size = New System.Drawing.Size(62, 17)
        Me.rboMon.TabIndex = 2
        Me.rboMon.TabStop = True
        Me.rboMon.Text = "Monthly"
        Me.rboMon.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(52, 300)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(153, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboCalMrkPrice
        '
        Me.gboCalMrkPrice.Controls.Add(Me.rbtnNormal)
        Me.gboCalMrkPrice.Controls.Add(Me.rbtnSpecify)
        Me.gboCalMrkPrice.Location = New System.Drawing.Point(5, 66)
        Me.gboCalMrkPrice.Name = "gboCalMrkPrice"
        Me.gboCalMrkPrice.Size = New System.Drawing.Size(260, 60)
        Me.gboCalMrkPrice.TabIndex = 4
        Me.gboCalMrkPrice.TabStop = False
        Me.gboCalMrkPrice.Text = "Mode of average market price computation"
        '
        'rbtnNormal
        '
        Me.rbtnNormal.AutoSize = True
        Me.rbtnNormal.Location = New System.Drawing.Point(149, 24)
        Me.rbtnNormal.Name = "rbtnNormal"
        Me.rbtnNormal.Size = New System.Drawing.Size(74, 17)
        Me.rbtnNormal.TabIndex = 6
        Me.rbtnNormal.TabStop = True
        Me.rbtnNormal.Text = "Full Period"
        Me.rbtnNormal.UseVisualStyleBackColor = True
        '
        'rbtnSpecify
        '
        Me.rbtnSpecify.AutoSize = True
        Me.rbtnSpecify.Location = New System.Drawing.Point(21, 24)
        Me.rbtnSpecify.Name = "rbtnSpecify"
        Me.rbtnSpecify.Size = New System.Drawing.Size(101, 17)
        Me.rbtnSpecify.TabIndex = 5
        Me.rbtnSpecify.TabStop = True
        Me.rbtnSpecify.Text = "Dynamic Range"
        Me.rbtnSpecify.UseVisualStyleBackColor = True
        '
        'gboRightIssue
        '
        Me.gboRightIssue.Controls.Add(Me.gboConvSecurities)
        Me.gboRightIssue.Location = New System.Drawing.Point(5, 133)
        Me.gboRightIssue.Name = "gboRightIssue"
        Me.gboRightIssue.Size = New System.Drawing.Size(260, 161)
        Me.gboRightIssue.TabIndex = 7
        Me.gboRightIssue.TabStop = False
        Me.gboRightIssue.Text = "Impact of bonus element of right issue on :"
        '
        'gboConvSecurities
        '
        Me.gboConvSecurities.Controls.Add(Me.gboSplit)
        Me.gboConvSecurities.Controls.Add(Me.rbtnConvSecuritiesNo)
        Me.gboConvSecurities.Controls.Add(Me.rbtnConvSecuritiesYes)
        Me.gboConvSecurities.Location = New System.Drawing.Point(7, 20)
        Me.gboConvSecurities.Name = "gboConvSecurities"
        Me.gboConvSecurities.Size = New System.Drawing.Size(247, 130)
        Me.gboConvSecurities.TabIndex = 8
        Me.gboConvSecurities.TabStop = False
        Me.gboConvSecurities.Text = "Denominator of convertible securities"
        '
        'gboSplit
        '
        Me.gboSplit.Controls.Add(Me.rbtnNoSplit)
        Me.gboSplit.Controls.Add(Me.rbtnSplit)
        Me.gboSplit.Location = New System.Drawing.Point(6, 42)
        Me.gboSplit.Name = "gboSplit"
        Me.gboSplit.Size = New System.Drawing.Size(235, 77)
        Me.gboSplit.TabIndex = 11
        Me.gboSplit.TabStop = False
        '
        'rbtnNoSplit
        '
        Me.rbtnNoSplit.AutoSize = True
        Me.rbtnNoSplit.Location = New System.Drawing.Point(8, 42)
        Me.rbtnNoSplit.Name = "rbtnNoSplit"
        Me.rbtnNoSplit.Size = New System.Drawing.Size(62, 17)
        Me.rbtnNoSplit.TabIndex = 13
        Me.rbtnNoSplit.TabStop = True
        Me.rbtnNoSplit.Text = "No Split"
        Me.rbtnNoSplit.UseVisualStyleBackColor = True
        '
        'rbtnSplit
        '
        Me.rbtnSplit.AutoSize = True
        Me.rbtnSplit.Location = New System.Drawing.Point(8, 19)
        Me.rbtnSplit.Name = "rbtnSplit"
        Me.rbtnSplit.Size = New System.Drawing.Size(189, 17)
        Me.rbtnSplit.TabIndex = 12
        Me.rbtnSplit.TabStop = True
        Me.rbtnSplit.Text = "Split pre and post right issue period"
        Me.rbtnSplit.UseVisualStyleBackColor = True
        '
        'rbtnConvSecuritiesNo
        '
        Me.rbtnConvSecuritiesNo.AutoSize = True
        Me.rbtnConvSecuritiesNo.Location = New System.Drawing.Point(142, 19)
        Me.rbtnConvSecuritiesNo.Name = "rbtnConvSecuritiesNo"
        Me.rbtnConvSecuritiesNo.Size = New System.Drawing.Size(39, 17)
        Me.rbtnConvSecuritiesNo.TabIndex = 10
        Me.rbtnConvSecuritiesNo.TabStop = True
        Me.rbtnConvSecuritiesNo.Text = "No"
        Me.rbtnConvSecuritiesNo.UseVisualStyleBackColor = True
        '
        'rbtnConvSecuritiesYes
        '
        Me.rbtnConvSecuritiesYes.AutoSize = True
        Me.rbtnConvSecuritiesYes.Location = New System.Drawing.Point(14, 19)
        Me.rbtnConvSecuritiesYes.Name = "rbtnConvSecuritiesYes"
        Me.rbtnConvSecuritiesYes.Size = New System.Drawing.Size(43, 17)
        Me.rbtnConvSecuritiesYes.TabIndex = 9
        Me.rbtnConvSecuritiesYes.TabStop = True
        Me.rbtnConvSecuritiesYes.Text = "Yes"
        Me.rbtnConvSecuritiesYes.UseVisualStyleBackColor = True
        '
        'SystemSettingsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(270, 335)
        Me.Controls.Add(Me.gboRightIssue)
        Me.Controls.Add(Me.gboCalMrkPrice)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gboProfit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SystemSettingsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Settings"
        Me.gboProfit.ResumeLayout(False)
        Me.gboProfit.PerformLayout()
        Me.gboCalMrkPrice.ResumeLayout(False)
        Me.gboCalMrkPrice.PerformLayout()
        Me.gboRightIssue.ResumeLayout(False)
        Me.gboConvSecurities.ResumeLayout(False)
        Me.gboConvSecurities.PerformLayout()
        Me.gboSplit.ResumeLayout(False)
        Me.gboSplit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboProfit As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents rboQtr As LorviRix.TSi_RadioButton
    Friend WithEvents rboMon As LorviRix.TSi_RadioButton
    Friend WithEvents gboCalMrkPrice As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnNormal As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnSpecify As LorviRix.TSi_RadioButton
    Friend WithEvents gboRightIssue As System.Windows.Forms.GroupBox
    Friend WithEvents gboConvSecurities As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnConvSecuritiesYes As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnConvSecuritiesNo As LorviRix.TSi_RadioButton
    Friend WithEvents gboSplit As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnNoSplit As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnSplit As LorviRix.TSi_RadioButton
End Class
