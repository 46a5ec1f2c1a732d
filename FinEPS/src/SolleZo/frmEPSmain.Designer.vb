Imports FinEPS
Namespace Global.SolleZo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEPSmain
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
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.picMain = New System.Windows.Forms.PictureBox
        Me.btnOpen = New LorviRix.TSi_Button
        Me.btnNew = New LorviRix.TSi_Button
        Me.btnRestore = New LorviRix.TSi_Button
        Me.btnExit = New LorviRix.TSi_Button
        Me.picProductLogo = New System.Windows.Forms.PictureBox
        Me.lblActivate = New FMergeControls.FMerge_LinkLabel
        Me.btnNetwork = New LorviRix.TSi_Button
        Me.gboData.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProductLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.picMain)
        Me.gboData.Location = New System.Drawing.Point(7, 30)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(314, 354)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        '
        'picMain
        '
        Me.picMain.Image = My.Resources.Resources.fotolia_126939
        Me.picMain.Location = New System.Drawing.Point(10, 28)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(298, 306)
        Me.picMain.TabIndex = 0
        Me.picMain.TabStop = False
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.ForeColor = System.Drawing.Color.White
        Me.btnOpen.Location = New System.Drawing.Point(338, 100)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(112, 23)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(338, 214)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(112, 23)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "New Company"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnRestore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnRestore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnRestore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestore.ForeColor = System.Drawing.Color.White
        Me.btnRestore.Location = New System.Drawing.Point(338, 271)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(112, 23)
        Me.btnRestore.TabIndex = 4
        Me.btnRestore.Text = "Import Company"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(338, 328)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(112, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'picProductLogo
        '
        Me.picProductLogo.Image = My.Resources.Resources.mainProductLogo
        Me.picProductLogo.Location = New System.Drawing.Point(327, 39)
        Me.picProductLogo.Name = "picProductLogo"
        Me.picProductLogo.Size = New System.Drawing.Size(115, 29)
        Me.picProductLogo.TabIndex = 5
        Me.picProductLogo.TabStop = False
        '
        'lblActivate
        '
        Me.lblActivate.AutoSize = True
        Me.lblActivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivate.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblActivate.Location = New System.Drawing.Point(329, 387)
        Me.lblActivate.Name = "lblActivate"
        Me.lblActivate.Size = New System.Drawing.Size(121, 16)
        Me.lblActivate.TabIndex = 7
        Me.lblActivate.Text = "Activate Product"
        Me.lblActivate.Visible = False
        '
        'btnNetwork
        '
        Me.btnNetwork.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNetwork.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNetwork.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNetwork.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNetwork.ForeColor = System.Drawing.Color.White
        Me.btnNetwork.Location = New System.Drawing.Point(338, 157)
        Me.btnNetwork.Name = "btnNetwork"
        Me.btnNetwork.Size = New System.Drawing.Size(112, 23)
        Me.btnNetwork.TabIndex = 2
        Me.btnNetwork.Text = "Network"
        Me.btnNetwork.UseVisualStyleBackColor = True
        '
        'frmEPSmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(462, 423)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNetwork)
        Me.Controls.Add(Me.lblActivate)
        Me.Controls.Add(Me.picProductLogo)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.gboData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmEPSmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome to Mimetia EPS"
        Me.gboData.ResumeLayout(False)
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProductLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
    Friend WithEvents btnOpen As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnRestore As LorviRix.TSi_Button
    Friend WithEvents btnExit As LorviRix.TSi_Button
    Friend WithEvents picProductLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblActivate As FMergeControls.FMerge_LinkLabel
    Friend WithEvents btnNetwork As LorviRix.TSi_Button

End Class
End Namespace
