<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDelete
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
        Me.pnMain = New System.Windows.Forms.Panel
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.btnBack = New LorviRix.TSi_Button
        Me.btnFinish = New LorviRix.TSi_Button
        Me.txtPassword = New LorviRix.TSi_PasswordWithNoSTTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblPn2Data = New System.Windows.Forms.Label
        Me.gboMain = New System.Windows.Forms.GroupBox
        Me.txtLocation = New LorviRix.TSi_TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.txtCode = New LorviRix.TSi_FileNameTextbox
        Me.lblCode = New System.Windows.Forms.Label
        Me.txtName = New LorviRix.TSi_TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.btnNo = New LorviRix.TSi_Button
        Me.btnYes = New LorviRix.TSi_Button
        Me.lblDataDetail = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.pnMain.SuspendLayout()
        Me.gboData.SuspendLayout()
        Me.gboMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnMain
        '
        Me.pnMain.Controls.Add(Me.gboData)
        Me.pnMain.Controls.Add(Me.gboMain)
        Me.pnMain.Location = New System.Drawing.Point(5, 5)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(611, 427)
        Me.pnMain.TabIndex = 0
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.btnBack)
        Me.gboData.Controls.Add(Me.btnFinish)
        Me.gboData.Controls.Add(Me.txtPassword)
        Me.gboData.Controls.Add(Me.lblPassword)
        Me.gboData.Controls.Add(Me.lblPn2Data)
        Me.gboData.Location = New System.Drawing.Point(24, 7)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(10, 405)
        Me.gboData.TabIndex = 1
        Me.gboData.TabStop = False
        Me.gboData.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(500, 374)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.ForeColor = System.Drawing.Color.White
        Me.btnFinish.Location = New System.Drawing.Point(423, 374)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnFinish.TabIndex = 1
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.DataType = "string"
        Me.txtPassword.DecimalPoint = CType(0, Short)
        Me.txtPassword.Location = New System.Drawing.Point(9, 109)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(153, 20)
        Me.txtPassword.TabIndex = 0
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(6, 86)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(115, 13)
        Me.lblPassword.TabIndex = 22
        Me.lblPassword.Text = "Administrator password"
        '
        'lblPn2Data
        '
        Me.lblPn2Data.AutoSize = True
        Me.lblPn2Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPn2Data.Location = New System.Drawing.Point(6, 35)
        Me.lblPn2Data.Name = "lblPn2Data"
        Me.lblPn2Data.Size = New System.Drawing.Size(534, 13)
        Me.lblPn2Data.TabIndex = 3
        Me.lblPn2Data.Text = "Kindly fill in the following field to complete delete current company process"
        '
        'gboMain
        '
        Me.gboMain.Controls.Add(Me.txtLocation)
        Me.gboMain.Controls.Add(Me.lblLocation)
        Me.gboMain.Controls.Add(Me.txtCode)
        Me.gboMain.Controls.Add(Me.lblCode)
        Me.gboMain.Controls.Add(Me.txtName)
        Me.gboMain.Controls.Add(Me.lblName)
        Me.gboMain.Controls.Add(Me.lblWarning)
        Me.gboMain.Controls.Add(Me.btnNo)
        Me.gboMain.Controls.Add(Me.btnYes)
        Me.gboMain.Controls.Add(Me.lblDataDetail)
        Me.gboMain.Controls.Add(Me.lblData)
        Me.gboMain.Location = New System.Drawing.Point(7, 7)
        Me.gboMain.Name = "gboMain"
        Me.gboMain.Size = New System.Drawing.Size(10, 405)
        Me.gboMain.TabIndex = 0
        Me.gboMain.TabStop = False
        Me.gboMain.Visible = False
        '
        'txtLocation
        '
        Me.txtLocation.BackColor = System.Drawing.Color.White
        Me.txtLocation.DataType = "string"
        Me.txtLocation.DecimalPoint = CType(0, Short)
        Me.txtLocation.Enabled = False
        Me.txtLocation.FMergeMaxLength = 100
        Me.txtLocation.Location = New System.Drawing.Point(17, 261)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(407, 20)
        Me.txtLocation.TabIndex = 28
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(14, 238)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(148, 13)
        Me.lblLocation.TabIndex = 31
        Me.lblLocation.Text = "Location of your company file."
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.White
        Me.txtCode.DataType = "string"
        Me.txtCode.DecimalPoint = CType(0, Short)
        Me.txtCode.Enabled = False
        Me.txtCode.MaxLength = 8
        Me.txtCode.Location = New System.Drawing.Point(17, 208)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(93, 20)
        Me.txtCode.TabIndex = 27
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(14, 185)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(93, 13)
        Me.lblCode.TabIndex = 30
        Me.lblCode.Text = "Abbreviation code"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.DataType = "string"
        Me.txtName.DecimalPoint = CType(0, Short)
        Me.txtName.Enabled = False
        Me.txtName.FMergeMaxLength = 100
        Me.txtName.Location = New System.Drawing.Point(17, 155)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(357, 20)
        Me.txtName.TabIndex = 26
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(14, 132)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(82, 13)
        Me.lblName.TabIndex = 29
        Me.lblName.Text = "Company Name"
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(14, 86)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(514, 13)
        Me.lblWarning.TabIndex = 9
        Me.lblWarning.Text = "Please take note that after delete you will unable to view back all the data of this company."
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.ForeColor = System.Drawing.Color.White
        Me.btnNo.Location = New System.Drawing.Point(517, 370)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(75, 23)
        Me.btnNo.TabIndex = 8
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnYes
        '
        Me.btnYes.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnYes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnYes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.ForeColor = System.Drawing.Color.White
        Me.btnYes.Location = New System.Drawing.Point(436, 370)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(75, 23)
        Me.btnYes.TabIndex = 7
        Me.btnYes.Text = "Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'lblDataDetail
        '
        Me.lblDataDetail.AutoSize = True
        Me.lblDataDetail.Location = New System.Drawing.Point(13, 60)
        Me.lblDataDetail.Name = "lblDataDetail"
        Me.lblDataDetail.Size = New System.Drawing.Size(231, 13)
        Me.lblDataDetail.TabIndex = 6
        Me.lblDataDetail.Text = "Do you want to delete the following company?"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblData.Location = New System.Drawing.Point(12, 31)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(222, 20)
        Me.lblData.TabIndex = 5
        Me.lblData.Text = "FinEPS Delete Company."
        '
        'frmDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(622, 439)
        Me.Controls.Add(Me.pnMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDelete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Company"
        Me.pnMain.ResumeLayout(False)
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.gboMain.ResumeLayout(False)
        Me.gboMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents gboMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblDataDetail As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents btnNo As LorviRix.TSi_Button
    Friend WithEvents btnYes As LorviRix.TSi_Button
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents lblPn2Data As System.Windows.Forms.Label
    Friend WithEvents txtPassword As LorviRix.TSi_PasswordWithNoSTTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnBack As LorviRix.TSi_Button
    Friend WithEvents btnFinish As LorviRix.TSi_Button
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents txtLocation As LorviRix.TSi_TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtCode As LorviRix.TSi_FileNameTextbox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtName As LorviRix.TSi_TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
End Class
