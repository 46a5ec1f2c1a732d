<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.lblProductDetail = New System.Windows.Forms.Label
        Me.lblVersionDetail = New System.Windows.Forms.Label
        Me.lblCopyrightDetail = New System.Windows.Forms.Label
        Me.txtDetail = New System.Windows.Forms.TextBox
        Me.btnOk = New LorviRix.TSi_Button
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblCompanyDetail = New System.Windows.Forms.Label
        Me.lblActivate = New FMergeControls.FMerge_LinkLabel
        Me.lblUpgrade = New FMergeControls.FMerge_LinkLabel
        Me.btnLicense = New LorviRix.TSi_Button
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox
        Me.btnCopyRight = New LorviRix.TSi_Button
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(212, 40)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(75, 13)
        Me.lblProduct.TabIndex = 1
        Me.lblProduct.Text = "Product Name"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(212, 67)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Version"
        '
        'lblCopyRight
        '
        Me.lblCopyRight.AutoSize = True
        Me.lblCopyRight.Location = New System.Drawing.Point(212, 94)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(51, 13)
        Me.lblCopyRight.TabIndex = 5
        Me.lblCopyRight.Text = "Copyright"
        '
        'lblProductDetail
        '
        Me.lblProductDetail.AutoSize = True
        Me.lblProductDetail.Location = New System.Drawing.Point(301, 40)
        Me.lblProductDetail.Name = "lblProductDetail"
        Me.lblProductDetail.Size = New System.Drawing.Size(74, 13)
        Me.lblProductDetail.TabIndex = 2
        Me.lblProductDetail.Text = "Product Detail"
        '
        'lblVersionDetail
        '
        Me.lblVersionDetail.AutoSize = True
        Me.lblVersionDetail.Location = New System.Drawing.Point(301, 67)
        Me.lblVersionDetail.Name = "lblVersionDetail"
        Me.lblVersionDetail.Size = New System.Drawing.Size(72, 13)
        Me.lblVersionDetail.TabIndex = 4
        Me.lblVersionDetail.Text = "Version Detail"
        '
        'lblCopyrightDetail
        '
        Me.lblCopyrightDetail.AutoSize = True
        Me.lblCopyrightDetail.Location = New System.Drawing.Point(301, 94)
        Me.lblCopyrightDetail.Name = "lblCopyrightDetail"
        Me.lblCopyrightDetail.Size = New System.Drawing.Size(81, 13)
        Me.lblCopyrightDetail.TabIndex = 6
        Me.lblCopyrightDetail.Text = "Copyright Detail"
        '
        'txtDetail
        '
        Me.txtDetail.BackColor = System.Drawing.Color.White
        Me.txtDetail.Enabled = False
        Me.txtDetail.Location = New System.Drawing.Point(215, 156)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ReadOnly = True
        Me.txtDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetail.Size = New System.Drawing.Size(368, 156)
        Me.txtDetail.TabIndex = 10
        Me.txtDetail.Text = "Description:"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(589, 242)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 13
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(212, 121)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(82, 13)
        Me.lblCompany.TabIndex = 7
        Me.lblCompany.Text = "Company Name"
        '
        'lblCompanyDetail
        '
        Me.lblCompanyDetail.AutoSize = True
        Me.lblCompanyDetail.Location = New System.Drawing.Point(303, 121)
        Me.lblCompanyDetail.Name = "lblCompanyDetail"
        Me.lblCompanyDetail.Size = New System.Drawing.Size(81, 13)
        Me.lblCompanyDetail.TabIndex = 8
        Me.lblCompanyDetail.Text = "Company Detail"
        '
        'lblActivate
        '
        Me.lblActivate.AutoSize = True
        Me.lblActivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivate.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblActivate.Location = New System.Drawing.Point(212, 323)
        Me.lblActivate.Name = "lblActivate"
        Me.lblActivate.Size = New System.Drawing.Size(121, 16)
        Me.lblActivate.TabIndex = 14
        Me.lblActivate.Text = "Activate Product"
        '
        'lblUpgrade
        '
        Me.lblUpgrade.AutoSize = True
        Me.lblUpgrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpgrade.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblUpgrade.Location = New System.Drawing.Point(212, 323)
        Me.lblUpgrade.Name = "lblUpgrade"
        Me.lblUpgrade.Size = New System.Drawing.Size(126, 16)
        Me.lblUpgrade.TabIndex = 15
        Me.lblUpgrade.Text = "Upgrade Product"
        Me.lblUpgrade.Visible = False
        '
        'btnLicense
        '
        Me.btnLicense.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLicense.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLicense.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLicense.ForeColor = System.Drawing.Color.White
        Me.btnLicense.Location = New System.Drawing.Point(589, 184)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(75, 23)
        Me.btnLicense.TabIndex = 11
        Me.btnLicense.Text = "License"
        Me.btnLicense.UseVisualStyleBackColor = True
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = My.Resources.Resources.LogoPictureBox
        Me.LogoPictureBox.Location = New System.Drawing.Point(5, 5)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(201, 336)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 0
        Me.LogoPictureBox.TabStop = False
        '
        'btnCopyRight
        '
        Me.btnCopyRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCopyRight.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCopyRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCopyRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyRight.ForeColor = System.Drawing.Color.White
        Me.btnCopyRight.Location = New System.Drawing.Point(589, 213)
        Me.btnCopyRight.Name = "btnCopyRight"
        Me.btnCopyRight.Size = New System.Drawing.Size(75, 23)
        Me.btnCopyRight.TabIndex = 12
        Me.btnCopyRight.Text = "Copyright"
        Me.btnCopyRight.UseVisualStyleBackColor = True
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(665, 348)
        Me.Controls.Add(Me.btnCopyRight)
        Me.Controls.Add(Me.btnLicense)
        Me.Controls.Add(Me.lblUpgrade)
        Me.Controls.Add(Me.lblActivate)
        Me.Controls.Add(Me.lblCompanyDetail)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtDetail)
        Me.Controls.Add(Me.lblCopyrightDetail)
        Me.Controls.Add(Me.lblVersionDetail)
        Me.Controls.Add(Me.lblProductDetail)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About FinEPS"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents lblProductDetail As System.Windows.Forms.Label
    Friend WithEvents lblVersionDetail As System.Windows.Forms.Label
    Friend WithEvents lblCopyrightDetail As System.Windows.Forms.Label
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As LorviRix.TSi_Button
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblCompanyDetail As System.Windows.Forms.Label
    Friend WithEvents lblActivate As FMergeControls.FMerge_LinkLabel
    Friend WithEvents lblUpgrade As FMergeControls.FMerge_LinkLabel
    Friend WithEvents btnLicense As LorviRix.TSi_Button
    Friend WithEvents btnCopyRight As LorviRix.TSi_Button
End Class
