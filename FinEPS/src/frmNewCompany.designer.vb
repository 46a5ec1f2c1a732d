<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewCompany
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewCompany))
        Me.pnNewCompany = New System.Windows.Forms.Panel()
        Me.gboData2 = New System.Windows.Forms.GroupBox()
        Me.txtAbbr = New LorviRix.TSi_FileNameTextbox()
        Me.btnBack = New LorviRix.TSi_Button()
        Me.txtRecomfirm = New LorviRix.TSi_PasswordWithNoSTTextBox()
        Me.lblRecomfirm = New System.Windows.Forms.Label()
        Me.txtPassword = New LorviRix.TSi_PasswordWithNoSTTextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.btnBrowse = New LorviRix.TSi_Button()
        Me.txtPath = New LorviRix.TSi_TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.lblAbbr = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtName = New LorviRix.TSi_TextBox()
        Me.btnFinish = New LorviRix.TSi_Button()
        Me.lblPn2Data = New System.Windows.Forms.Label()
        Me.pbData = New System.Windows.Forms.PictureBox()
        Me.gboData1 = New System.Windows.Forms.GroupBox()
        Me.btnPn1Cancel = New LorviRix.TSi_Button()
        Me.btnPn1Next = New LorviRix.TSi_Button()
        Me.lblDataDetail = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.pbMain = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnNewCompany.SuspendLayout()
        Me.gboData2.SuspendLayout()
        CType(Me.pbData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboData1.SuspendLayout()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnNewCompany
        '
        Me.pnNewCompany.Controls.Add(Me.gboData2)
        Me.pnNewCompany.Controls.Add(Me.gboData1)
        Me.pnNewCompany.Location = New System.Drawing.Point(5, 5)
        Me.pnNewCompany.Name = "pnNewCompany"
        Me.pnNewCompany.Size = New System.Drawing.Size(725, 454)
        Me.pnNewCompany.TabIndex = 0
        '
        'gboData2
        '
        Me.gboData2.Controls.Add(Me.txtAbbr)
        Me.gboData2.Controls.Add(Me.btnBack)
        Me.gboData2.Controls.Add(Me.txtRecomfirm)
        Me.gboData2.Controls.Add(Me.lblRecomfirm)
        Me.gboData2.Controls.Add(Me.txtPassword)
        Me.gboData2.Controls.Add(Me.lblPassword)
        Me.gboData2.Controls.Add(Me.btnBrowse)
        Me.gboData2.Controls.Add(Me.txtPath)
        Me.gboData2.Controls.Add(Me.lblPath)
        Me.gboData2.Controls.Add(Me.lblAbbr)
        Me.gboData2.Controls.Add(Me.lblCompanyName)
        Me.gboData2.Controls.Add(Me.txtName)
        Me.gboData2.Controls.Add(Me.btnFinish)
        Me.gboData2.Controls.Add(Me.lblPn2Data)
        Me.gboData2.Controls.Add(Me.pbData)
        Me.gboData2.Location = New System.Drawing.Point(23, 18)
        Me.gboData2.Name = "gboData2"
        Me.gboData2.Size = New System.Drawing.Size(10, 429)
        Me.gboData2.TabIndex = 1
        Me.gboData2.TabStop = False
        Me.gboData2.Visible = False
        '
        'txtAbbr
        '
        Me.txtAbbr.DataType = "string"
        Me.txtAbbr.DecimalPoint = CType(0, Short)
        Me.txtAbbr.Location = New System.Drawing.Point(295, 196)
        Me.txtAbbr.MaxLength = 8
        Me.txtAbbr.Name = "txtAbbr"
        Me.txtAbbr.Size = New System.Drawing.Size(63, 20)
        Me.txtAbbr.TabIndex = 2
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(594, 406)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'txtRecomfirm
        '
        Me.txtRecomfirm.DataType = "string"
        Me.txtRecomfirm.DecimalPoint = CType(0, Short)
        Me.txtRecomfirm.Location = New System.Drawing.Point(298, 343)
        Me.txtRecomfirm.MaxLength = 20
        Me.txtRecomfirm.Name = "txtRecomfirm"
        Me.txtRecomfirm.Size = New System.Drawing.Size(153, 20)
        Me.txtRecomfirm.TabIndex = 5
        Me.txtRecomfirm.UseSystemPasswordChar = True
        '
        'lblRecomfirm
        '
        Me.lblRecomfirm.AutoSize = True
        Me.lblRecomfirm.Location = New System.Drawing.Point(298, 322)
        Me.lblRecomfirm.Name = "lblRecomfirm"
        Me.lblRecomfirm.Size = New System.Drawing.Size(103, 13)
        Me.lblRecomfirm.TabIndex = 12
        Me.lblRecomfirm.Text = "Reconfirm password"
        '
        'txtPassword
        '
        Me.txtPassword.DataType = "string"
        Me.txtPassword.DecimalPoint = CType(0, Short)
        Me.txtPassword.Location = New System.Drawing.Point(298, 294)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(153, 20)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(295, 273)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(115, 13)
        Me.lblPassword.TabIndex = 10
        Me.lblPassword.Text = "Administrator password"
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(594, 242)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.White
        Me.txtPath.DataType = "string"
        Me.txtPath.DecimalPoint = CType(0, Short)
        Me.txtPath.Enabled = False
        Me.txtPath.FMergeMaxLength = 100
        Me.txtPath.Location = New System.Drawing.Point(298, 245)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(290, 20)
        Me.txtPath.TabIndex = 8
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(295, 224)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(233, 13)
        Me.lblPath.TabIndex = 7
        Me.lblPath.Text = "Please specify the location of your company file."
        '
        'lblAbbr
        '
        Me.lblAbbr.AutoSize = True
        Me.lblAbbr.Location = New System.Drawing.Point(295, 175)
        Me.lblAbbr.Name = "lblAbbr"
        Me.lblAbbr.Size = New System.Drawing.Size(293, 13)
        Me.lblAbbr.TabIndex = 5
        Me.lblAbbr.Text = "Abbreviation code for company name.(Maximum 8 character)"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Location = New System.Drawing.Point(292, 126)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(279, 13)
        Me.lblCompanyName.TabIndex = 4
        Me.lblCompanyName.Text = "Please key in the company name.(Maximum 50 character)"
        '
        'txtName
        '
        Me.txtName.DataType = "string"
        Me.txtName.DecimalPoint = CType(0, Short)
        Me.txtName.FMergeMaxLength = 50
        Me.txtName.Location = New System.Drawing.Point(295, 147)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(293, 20)
        Me.txtName.TabIndex = 1
        '
        'btnFinish
        '
        Me.btnFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.ForeColor = System.Drawing.Color.White
        Me.btnFinish.Location = New System.Drawing.Point(513, 406)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnFinish.TabIndex = 6
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'lblPn2Data
        '
        Me.lblPn2Data.AutoSize = True
        Me.lblPn2Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPn2Data.Location = New System.Drawing.Point(292, 57)
        Me.lblPn2Data.Name = "lblPn2Data"
        Me.lblPn2Data.Size = New System.Drawing.Size(405, 32)
        Me.lblPn2Data.TabIndex = 1
        Me.lblPn2Data.Text = "Kindly fill in the following fields to complete new company " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "setup"
        '
        'pbData
        '
        Me.pbData.Image = My.Resources.Resources.fotolia_2268687
        Me.pbData.Location = New System.Drawing.Point(16, 43)
        Me.pbData.Name = "pbData"
        Me.pbData.Size = New System.Drawing.Size(231, 333)
        Me.pbData.TabIndex = 0
        Me.pbData.TabStop = False
        '
        'gboData1
        '
        Me.gboData1.Controls.Add(Me.btnPn1Cancel)
        Me.gboData1.Controls.Add(Me.btnPn1Next)
        Me.gboData1.Controls.Add(Me.lblDataDetail)
        Me.gboData1.Controls.Add(Me.lblData)
        Me.gboData1.Controls.Add(Me.pbMain)
        Me.gboData1.Location = New System.Drawing.Point(7, 18)
        Me.gboData1.Name = "gboData1"
        Me.gboData1.Size = New System.Drawing.Size(10, 429)
        Me.gboData1.TabIndex = 0
        Me.gboData1.TabStop = False
        Me.gboData1.Visible = False
        '
        'btnPn1Cancel
        '
        Me.btnPn1Cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnPn1Cancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnPn1Cancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPn1Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPn1Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPn1Cancel.ForeColor = System.Drawing.Color.White
        Me.btnPn1Cancel.Location = New System.Drawing.Point(610, 400)
        Me.btnPn1Cancel.Name = "btnPn1Cancel"
        Me.btnPn1Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btnPn1Cancel.TabIndex = 4
        Me.btnPn1Cancel.Text = "Cancel"
        Me.btnPn1Cancel.UseVisualStyleBackColor = True
        '
        'btnPn1Next
        '
        Me.btnPn1Next.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnPn1Next.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnPn1Next.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPn1Next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPn1Next.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPn1Next.ForeColor = System.Drawing.Color.White
        Me.btnPn1Next.Location = New System.Drawing.Point(531, 400)
        Me.btnPn1Next.Name = "btnPn1Next"
        Me.btnPn1Next.Size = New System.Drawing.Size(75, 23)
        Me.btnPn1Next.TabIndex = 3
        Me.btnPn1Next.Text = "Next"
        Me.btnPn1Next.UseVisualStyleBackColor = True
        '
        'lblDataDetail
        '
        Me.lblDataDetail.AutoSize = True
        Me.lblDataDetail.Location = New System.Drawing.Point(283, 103)
        Me.lblDataDetail.Name = "lblDataDetail"
        Me.lblDataDetail.Size = New System.Drawing.Size(323, 13)
        Me.lblDataDetail.TabIndex = 2
        Me.lblDataDetail.Text = "Welcome to FinEPS. This wizard will help to setup a new company."
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblData.Location = New System.Drawing.Point(283, 60)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(404, 20)
        Me.lblData.TabIndex = 1
        Me.lblData.Text = "Welcome to FinEPS New Company Setup Wizard."
        '
        'pbMain
        '
        Me.pbMain.Image = CType(resources.GetObject("pbMain.Image"), System.Drawing.Image)
        Me.pbMain.Location = New System.Drawing.Point(32, 43)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(240, 363)
        Me.pbMain.TabIndex = 0
        Me.pbMain.TabStop = False
        '
        'frmNewCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(736, 467)
        Me.Controls.Add(Me.pnNewCompany)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNewCompany"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Company Setup Wizard"
        Me.pnNewCompany.ResumeLayout(False)
        Me.gboData2.ResumeLayout(False)
        Me.gboData2.PerformLayout()
        CType(Me.pbData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboData1.ResumeLayout(False)
        Me.gboData1.PerformLayout()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNewCompany As System.Windows.Forms.Panel
    Friend WithEvents gboData1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents lblDataDetail As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents btnPn1Cancel As LorviRix.TSi_Button
    Friend WithEvents btnPn1Next As LorviRix.TSi_Button
    Friend WithEvents gboData2 As System.Windows.Forms.GroupBox
    Friend WithEvents pbData As System.Windows.Forms.PictureBox
    Friend WithEvents lblPn2Data As System.Windows.Forms.Label
    Friend WithEvents lblAbbr As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtName As LorviRix.TSi_TextBox
    Friend WithEvents btnFinish As LorviRix.TSi_Button
    Friend WithEvents btnBrowse As LorviRix.TSi_Button
    Friend WithEvents txtPath As LorviRix.TSi_TextBox
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As LorviRix.TSi_PasswordWithNoSTTextBox
    Friend WithEvents lblRecomfirm As System.Windows.Forms.Label
    Friend WithEvents txtRecomfirm As LorviRix.TSi_PasswordWithNoSTTextBox
    Friend WithEvents btnBack As LorviRix.TSi_Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtAbbr As LorviRix.TSi_FileNameTextbox
End Class
