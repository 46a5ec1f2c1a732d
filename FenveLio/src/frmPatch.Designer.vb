<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPatch))
        Me.pnImage = New System.Windows.Forms.Panel
        Me.pbCompany = New System.Windows.Forms.PictureBox
        Me.lblImage = New System.Windows.Forms.Label
        Me.pbEPSLogo = New System.Windows.Forms.PictureBox
        Me.pbSizeImage = New System.Windows.Forms.PictureBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPatch = New System.Windows.Forms.Button
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.pnImage.SuspendLayout()
        CType(Me.pbCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEPSLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSizeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnImage
        '
        Me.pnImage.Controls.Add(Me.pbCompany)
        Me.pnImage.Controls.Add(Me.lblImage)
        Me.pnImage.Controls.Add(Me.pbEPSLogo)
        Me.pnImage.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnImage.Location = New System.Drawing.Point(0, 0)
        Me.pnImage.Name = "pnImage"
        Me.pnImage.Size = New System.Drawing.Size(559, 92)
        Me.pnImage.TabIndex = 0
        '
        'pbCompany
        '
        Me.pbCompany.Image = Global.FenveLio.My.Resources.Resources.FinLogo
        Me.pbCompany.Location = New System.Drawing.Point(380, 56)
        Me.pbCompany.Name = "pbCompany"
        Me.pbCompany.Size = New System.Drawing.Size(179, 36)
        Me.pbCompany.TabIndex = 2
        Me.pbCompany.TabStop = False
        '
        'lblImage
        '
        Me.lblImage.AutoSize = True
        Me.lblImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImage.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblImage.Location = New System.Drawing.Point(174, 20)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(285, 33)
        Me.lblImage.TabIndex = 1
        Me.lblImage.Text = "System Patch 2.0.1"
        '
        'pbEPSLogo
        '
        Me.pbEPSLogo.Image = Global.FenveLio.My.Resources.Resources.FinEPSLogo
        Me.pbEPSLogo.Location = New System.Drawing.Point(3, 3)
        Me.pbEPSLogo.Name = "pbEPSLogo"
        Me.pbEPSLogo.Size = New System.Drawing.Size(165, 50)
        Me.pbEPSLogo.TabIndex = 0
        Me.pbEPSLogo.TabStop = False
        '
        'pbSizeImage
        '
        Me.pbSizeImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbSizeImage.Image = Global.FenveLio.My.Resources.Resources.Patch
        Me.pbSizeImage.Location = New System.Drawing.Point(0, 93)
        Me.pbSizeImage.Name = "pbSizeImage"
        Me.pbSizeImage.Size = New System.Drawing.Size(181, 392)
        Me.pbSizeImage.TabIndex = 1
        Me.pbSizeImage.TabStop = False
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(187, 105)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(323, 40)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = "FinEPS System Patch provide the update of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FinEPS System and Datab" & _
            "ase"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(184, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Patch Location"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(187, 184)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(335, 20)
        Me.txtLocation.TabIndex = 1
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(187, 462)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(371, 23)
        Me.ProgressBar.TabIndex = 6
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(527, 182)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(402, 433)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPatch
        '
        Me.btnPatch.Location = New System.Drawing.Point(482, 433)
        Me.btnPatch.Name = "btnPatch"
        Me.btnPatch.Size = New System.Drawing.Size(75, 23)
        Me.btnPatch.TabIndex = 5
        Me.btnPatch.Text = "Patch"
        Me.btnPatch.UseVisualStyleBackColor = True
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Location = New System.Drawing.Point(444, 213)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(104, 17)
        Me.chkDefault.TabIndex = 3
        Me.chkDefault.Text = "Default Location"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'frmPatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(559, 487)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.btnPatch)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.pbSizeImage)
        Me.Controls.Add(Me.pnImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FinEPS Application Patch"
        Me.pnImage.ResumeLayout(False)
        Me.pnImage.PerformLayout()
        CType(Me.pbCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEPSLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSizeImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnImage As System.Windows.Forms.Panel
    Friend WithEvents lblImage As System.Windows.Forms.Label
    Friend WithEvents pbEPSLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pbCompany As System.Windows.Forms.PictureBox
    Friend WithEvents pbSizeImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPatch As System.Windows.Forms.Button
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
End Class
