Imports FinEPS
Namespace Global.SolleZo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashLogin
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
        Me.gboSplash = New System.Windows.Forms.GroupBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblPower = New System.Windows.Forms.Label
        Me.lblEdition = New System.Windows.Forms.Label
        Me.gboLogin = New System.Windows.Forms.GroupBox
        Me.lblComp = New System.Windows.Forms.Label
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.txtPassword = New LorviRix.TSi_PasswordWithNoSTTextBox
        Me.txtID = New LorviRix.TSi_PasswordTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblID = New System.Windows.Forms.Label
        Me.btnCancal = New LorviRix.TSi_Button
        Me.btnLogin = New LorviRix.TSi_Button
        Me.picBoxTitle = New System.Windows.Forms.PictureBox
        Me.picBoxLogo = New System.Windows.Forms.PictureBox
        Me.Fin_ContextMenu = New System.Windows.Forms.ContextMenu
        Me.gboSplash.SuspendLayout()
        Me.gboLogin.SuspendLayout()
        Me.gboData.SuspendLayout()
        CType(Me.picBoxTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gboSplash
        '
        Me.gboSplash.BackColor = System.Drawing.Color.Transparent
        Me.gboSplash.Controls.Add(Me.lblVersion)
        Me.gboSplash.Controls.Add(Me.lblPower)
        Me.gboSplash.Controls.Add(Me.lblEdition)
        Me.gboSplash.Controls.Add(Me.gboLogin)
        Me.gboSplash.Controls.Add(Me.picBoxTitle)
        Me.gboSplash.Controls.Add(Me.picBoxLogo)
        Me.gboSplash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gboSplash.Location = New System.Drawing.Point(8, 1)
        Me.gboSplash.Name = "gboSplash"
        Me.gboSplash.Size = New System.Drawing.Size(565, 261)
        Me.gboSplash.TabIndex = 4
        Me.gboSplash.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblVersion.Location = New System.Drawing.Point(44, 82)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(140, 25)
        Me.lblVersion.TabIndex = 12
        Me.lblVersion.Text = "Version 2.0.1"
        '
        'lblPower
        '
        Me.lblPower.AutoSize = True
        Me.lblPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPower.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPower.Location = New System.Drawing.Point(13, 189)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(60, 13)
        Me.lblPower.TabIndex = 11
        Me.lblPower.Text = "Power By"
        '
        'lblEdition
        '
        Me.lblEdition.AutoSize = True
        Me.lblEdition.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdition.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblEdition.Location = New System.Drawing.Point(206, 45)
        Me.lblEdition.Name = "lblEdition"
        Me.lblEdition.Size = New System.Drawing.Size(117, 37)
        Me.lblEdition.TabIndex = 10
        Me.lblEdition.Text = "Label1"
        '
        'gboLogin
        '
        Me.gboLogin.Controls.Add(Me.lblComp)
        Me.gboLogin.Controls.Add(Me.gboData)
        Me.gboLogin.Controls.Add(Me.btnCancal)
        Me.gboLogin.Controls.Add(Me.btnLogin)
        Me.gboLogin.Location = New System.Drawing.Point(233, 95)
        Me.gboLogin.Name = "gboLogin"
        Me.gboLogin.Size = New System.Drawing.Size(324, 158)
        Me.gboLogin.TabIndex = 8
        Me.gboLogin.TabStop = False
        '
        'lblComp
        '
        Me.lblComp.Location = New System.Drawing.Point(8, 17)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.Size = New System.Drawing.Size(307, 13)
        Me.lblComp.TabIndex = 6
        Me.lblComp.Text = "12345678901234567890123456789012345678901234567890"
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.txtPassword)
        Me.gboData.Controls.Add(Me.txtID)
        Me.gboData.Controls.Add(Me.lblPassword)
        Me.gboData.Controls.Add(Me.lblID)
        Me.gboData.Location = New System.Drawing.Point(33, 33)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(262, 91)
        Me.gboData.TabIndex = 5
        Me.gboData.TabStop = False
        '
        'txtPassword
        '
        Me.txtPassword.DataType = "string"
        Me.txtPassword.DecimalPoint = CType(0, Short)
        Me.txtPassword.Location = New System.Drawing.Point(85, 54)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(158, 20)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtID
        '
        Me.txtID.DataType = "string"
        Me.txtID.DecimalPoint = CType(0, Short)
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtID.Location = New System.Drawing.Point(85, 28)
        Me.txtID.MaxLength = 15
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(158, 20)
        Me.txtID.TabIndex = 1
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(18, 54)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "Password"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(18, 28)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(43, 13)
        Me.lblID.TabIndex = 2
        Me.lblID.Text = "User ID"
        '
        'btnCancal
        '
        Me.btnCancal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancal.ForeColor = System.Drawing.Color.White
        Me.btnCancal.Location = New System.Drawing.Point(174, 130)
        Me.btnCancal.Name = "btnCancal"
        Me.btnCancal.Size = New System.Drawing.Size(75, 23)
        Me.btnCancal.TabIndex = 4
        Me.btnCancal.Text = "Cancel"
        Me.btnCancal.UseVisualStyleBackColor = True
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLogin.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLogin.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogin.ForeColor = System.Drawing.Color.White
        Me.btnLogin.Location = New System.Drawing.Point(69, 130)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(75, 23)
        Me.btnLogin.TabIndex = 3
        Me.btnLogin.Text = "Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'picBoxTitle
        '
        Me.picBoxTitle.Image = My.Resources.Resources.SolleZo
        Me.picBoxTitle.Location = New System.Drawing.Point(16, 19)
        Me.picBoxTitle.Name = "picBoxTitle"
        Me.picBoxTitle.Size = New System.Drawing.Size(194, 72)
        Me.picBoxTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBoxTitle.TabIndex = 1
        Me.picBoxTitle.TabStop = False
        '
        'picBoxLogo
        '
        Me.picBoxLogo.Image = My.Resources.Resources.Mimetia_Small
        Me.picBoxLogo.Location = New System.Drawing.Point(16, 208)
        Me.picBoxLogo.Name = "picBoxLogo"
        Me.picBoxLogo.Size = New System.Drawing.Size(194, 40)
        Me.picBoxLogo.TabIndex = 2
        Me.picBoxLogo.TabStop = False
        '
        'frmSplashLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(580, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.gboSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmSplashLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.gboSplash.ResumeLayout(False)
        Me.gboSplash.PerformLayout()
        Me.gboLogin.ResumeLayout(False)
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        CType(Me.picBoxTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboSplash As System.Windows.Forms.GroupBox
    Friend WithEvents picBoxTitle As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancal As LorviRix.TSi_Button
    Friend WithEvents btnLogin As LorviRix.TSi_Button
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As LorviRix.TSi_PasswordWithNoSTTextBox
    Friend WithEvents txtID As LorviRix.TSi_PasswordTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents gboLogin As System.Windows.Forms.GroupBox
    Friend WithEvents Fin_ContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents lblComp As System.Windows.Forms.Label
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents lblEdition As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
End Class
End Namespace
