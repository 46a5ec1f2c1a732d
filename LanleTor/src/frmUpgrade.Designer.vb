<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpgrade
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
        Me.pbImage = New System.Windows.Forms.PictureBox
        Me.pnMain = New System.Windows.Forms.Panel
        Me.gbFinish = New System.Windows.Forms.GroupBox
        Me.btnFinish = New LorviRix.TSi_Button
        Me.lblFinsih = New System.Windows.Forms.Label
        Me.gbData = New System.Windows.Forms.GroupBox
        Me.btnUpgrade = New LorviRix.TSi_Button
        Me.btnBack = New LorviRix.TSi_Button
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txtKey4 = New System.Windows.Forms.TextBox
        Me.txtKey3 = New System.Windows.Forms.TextBox
        Me.txtKey2 = New System.Windows.Forms.TextBox
        Me.txtKey1 = New System.Windows.Forms.TextBox
        Me.lblSeriesNumber = New System.Windows.Forms.Label
        Me.txtProductKey = New System.Windows.Forms.TextBox
        Me.lblProductKey = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.txtSeriesID = New LorviRix.TSi_TextBox
        Me.lblID = New System.Windows.Forms.Label
        Me.lblDataTitle = New System.Windows.Forms.Label
        Me.rbtnWeb = New LorviRix.TSi_RadioButton
        Me.btnNext = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.rbtnNo = New LorviRix.TSi_RadioButton
        Me.rbtnYes = New LorviRix.TSi_RadioButton
        Me.lblMain = New System.Windows.Forms.Label
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnMain.SuspendLayout()
        Me.gbFinish.SuspendLayout()
        Me.gbData.SuspendLayout()
        Me.gbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbImage
        '
        Me.pbImage.Image = My.Resources.Resources.fotolia_67588
        Me.pbImage.Location = New System.Drawing.Point(1, 2)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(233, 459)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbImage.TabIndex = 0
        Me.pbImage.TabStop = False
        '
        'pnMain
        '
        Me.pnMain.Controls.Add(Me.gbFinish)
        Me.pnMain.Controls.Add(Me.gbData)
        Me.pnMain.Controls.Add(Me.gbMain)
        Me.pnMain.Location = New System.Drawing.Point(240, 17)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(496, 412)
        Me.pnMain.TabIndex = 1
        '
        'gbFinish
        '
        Me.gbFinish.Controls.Add(Me.btnFinish)
        Me.gbFinish.Controls.Add(Me.lblFinsih)
        Me.gbFinish.Location = New System.Drawing.Point(38, 9)
        Me.gbFinish.Name = "gbFinish"
        Me.gbFinish.Size = New System.Drawing.Size(10, 400)
        Me.gbFinish.TabIndex = 2
        Me.gbFinish.TabStop = False
        Me.gbFinish.Visible = False
        '
        'btnFinish
        '
        Me.btnFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.ForeColor = System.Drawing.Color.White
        Me.btnFinish.Location = New System.Drawing.Point(409, 357)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnFinish.TabIndex = 1
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'lblFinsih
        '
        Me.lblFinsih.AutoSize = True
        Me.lblFinsih.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinsih.Location = New System.Drawing.Point(6, 45)
        Me.lblFinsih.Name = "lblFinsih"
        Me.lblFinsih.Size = New System.Drawing.Size(462, 60)
        Me.lblFinsih.TabIndex = 0
        Me.lblFinsih.Text = "The product upgrade process have been completed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please click the ""Fini" & _
            "sh"" button to close this form and restart the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "application." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'gbData
        '
        Me.gbData.Controls.Add(Me.btnUpgrade)
        Me.gbData.Controls.Add(Me.btnBack)
        Me.gbData.Controls.Add(Me.lbl3)
        Me.gbData.Controls.Add(Me.lbl2)
        Me.gbData.Controls.Add(Me.lbl1)
        Me.gbData.Controls.Add(Me.txtKey4)
        Me.gbData.Controls.Add(Me.txtKey3)
        Me.gbData.Controls.Add(Me.txtKey2)
        Me.gbData.Controls.Add(Me.txtKey1)
        Me.gbData.Controls.Add(Me.lblSeriesNumber)
        Me.gbData.Controls.Add(Me.txtProductKey)
        Me.gbData.Controls.Add(Me.lblProductKey)
        Me.gbData.Controls.Add(Me.lblData)
        Me.gbData.Location = New System.Drawing.Point(19, 9)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(10, 400)
        Me.gbData.TabIndex = 1
        Me.gbData.TabStop = False
        Me.gbData.Visible = False
        '
        'btnUpgrade
        '
        Me.btnUpgrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnUpgrade.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnUpgrade.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnUpgrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpgrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpgrade.ForeColor = System.Drawing.Color.White
        Me.btnUpgrade.Location = New System.Drawing.Point(412, 360)
        Me.btnUpgrade.Name = "btnUpgrade"
        Me.btnUpgrade.Size = New System.Drawing.Size(75, 23)
        Me.btnUpgrade.TabIndex = 15
        Me.btnUpgrade.Text = "Upgrade"
        Me.btnUpgrade.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(331, 360)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 14
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(368, 162)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(13, 16)
        Me.lbl3.TabIndex = 13
        Me.lbl3.Text = "-"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(243, 163)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(13, 16)
        Me.lbl2.TabIndex = 12
        Me.lbl2.Text = "-"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(122, 162)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(13, 16)
        Me.lbl1.TabIndex = 11
        Me.lbl1.Text = "-"
        '
        'txtKey4
        '
        Me.txtKey4.Location = New System.Drawing.Point(387, 163)
        Me.txtKey4.MaxLength = 8
        Me.txtKey4.Name = "txtKey4"
        Me.txtKey4.Size = New System.Drawing.Size(100, 20)
        Me.txtKey4.TabIndex = 10
        '
        'txtKey3
        '
        Me.txtKey3.Location = New System.Drawing.Point(262, 162)
        Me.txtKey3.MaxLength = 8
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.Size = New System.Drawing.Size(100, 20)
        Me.txtKey3.TabIndex = 9
        '
        'txtKey2
        '
        Me.txtKey2.Location = New System.Drawing.Point(141, 162)
        Me.txtKey2.MaxLength = 8
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.Size = New System.Drawing.Size(100, 20)
        Me.txtKey2.TabIndex = 8
        '
        'txtKey1
        '
        Me.txtKey1.Location = New System.Drawing.Point(16, 161)
        Me.txtKey1.MaxLength = 8
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.Size = New System.Drawing.Size(100, 20)
        Me.txtKey1.TabIndex = 7
        '
        'lblSeriesNumber
        '
        Me.lblSeriesNumber.AutoSize = True
        Me.lblSeriesNumber.Location = New System.Drawing.Point(16, 138)
        Me.lblSeriesNumber.Name = "lblSeriesNumber"
        Me.lblSeriesNumber.Size = New System.Drawing.Size(82, 13)
        Me.lblSeriesNumber.TabIndex = 6
        Me.lblSeriesNumber.Text = "Activation Code"
        '
        'txtProductKey
        '
        Me.txtProductKey.BackColor = System.Drawing.Color.White
        Me.txtProductKey.Enabled = False
        Me.txtProductKey.Location = New System.Drawing.Point(16, 108)
        Me.txtProductKey.Name = "txtProductKey"
        Me.txtProductKey.ReadOnly = True
        Me.txtProductKey.Size = New System.Drawing.Size(471, 20)
        Me.txtProductKey.TabIndex = 5
        '
        'lblProductKey
        '
        Me.lblProductKey.AutoSize = True
        Me.lblProductKey.Location = New System.Drawing.Point(16, 85)
        Me.lblProductKey.Name = "lblProductKey"
        Me.lblProductKey.Size = New System.Drawing.Size(90, 13)
        Me.lblProductKey.TabIndex = 4
        Me.lblProductKey.Text = "Your Product Key"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.Location = New System.Drawing.Point(9, 24)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(483, 40)
        Me.lblData.TabIndex = 3
        Me.lblData.Text = "Please key in the 20 character into the registration keybox, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can obtain to" & _
            " complete the product upgrade process." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'gbMain
        '
        Me.gbMain.Controls.Add(Me.txtSeriesID)
        Me.gbMain.Controls.Add(Me.lblID)
        Me.gbMain.Controls.Add(Me.lblDataTitle)
        Me.gbMain.Controls.Add(Me.rbtnWeb)
        Me.gbMain.Controls.Add(Me.btnNext)
        Me.gbMain.Controls.Add(Me.btnCancel)
        Me.gbMain.Controls.Add(Me.rbtnNo)
        Me.gbMain.Controls.Add(Me.rbtnYes)
        Me.gbMain.Controls.Add(Me.lblMain)
        Me.gbMain.Location = New System.Drawing.Point(3, 8)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(10, 400)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        Me.gbMain.Visible = False
        '
        'txtSeriesID
        '
        Me.txtSeriesID.DataType = "string"
        Me.txtSeriesID.DecimalPoint = CType(0, Short)
        Me.txtSeriesID.FMergeMaxLength = 13
        Me.txtSeriesID.Location = New System.Drawing.Point(108, 214)
        Me.txtSeriesID.Name = "txtSeriesID"
        Me.txtSeriesID.Size = New System.Drawing.Size(237, 20)
        Me.txtSeriesID.TabIndex = 4
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(10, 214)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(50, 13)
        Me.lblID.TabIndex = 7
        Me.lblID.Text = "Series ID"
        '
        'lblDataTitle
        '
        Me.lblDataTitle.AutoSize = True
        Me.lblDataTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataTitle.Location = New System.Drawing.Point(6, 166)
        Me.lblDataTitle.Name = "lblDataTitle"
        Me.lblDataTitle.Size = New System.Drawing.Size(315, 20)
        Me.lblDataTitle.TabIndex = 6
        Me.lblDataTitle.Text = "Please key in the following information"
        '
        'rbtnWeb
        '
        Me.rbtnWeb.AutoSize = True
        Me.rbtnWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnWeb.Location = New System.Drawing.Point(5, 86)
        Me.rbtnWeb.Name = "rbtnWeb"
        Me.rbtnWeb.Size = New System.Drawing.Size(334, 20)
        Me.rbtnWeb.TabIndex = 2
        Me.rbtnWeb.TabStop = True
        Me.rbtnWeb.Text = "Web register (Internet connection must be available)"
        Me.rbtnWeb.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(409, 360)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(328, 360)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rbtnNo
        '
        Me.rbtnNo.AutoSize = True
        Me.rbtnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnNo.Location = New System.Drawing.Point(6, 112)
        Me.rbtnNo.Name = "rbtnNo"
        Me.rbtnNo.Size = New System.Drawing.Size(249, 20)
        Me.rbtnNo.TabIndex = 3
        Me.rbtnNo.TabStop = True
        Me.rbtnNo.Text = "No I don't want to upgrade the product"
        Me.rbtnNo.UseVisualStyleBackColor = True
        '
        'rbtnYes
        '
        Me.rbtnYes.AutoSize = True
        Me.rbtnYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnYes.Location = New System.Drawing.Point(6, 60)
        Me.rbtnYes.Name = "rbtnYes"
        Me.rbtnYes.Size = New System.Drawing.Size(366, 20)
        Me.rbtnYes.TabIndex = 1
        Me.rbtnYes.TabStop = True
        Me.rbtnYes.Text = "Yes, I want to telephone customer service (000-5550 0100)"
        Me.rbtnYes.UseVisualStyleBackColor = True
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.Location = New System.Drawing.Point(6, 26)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(333, 20)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Do you want to upgrade the FinEPS now"
        '
        'frmUpgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(739, 465)
        Me.Controls.Add(Me.pnMain)
        Me.Controls.Add(Me.pbImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpgrade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FinEPS Upgrade"
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnMain.ResumeLayout(False)
        Me.gbFinish.ResumeLayout(False)
        Me.gbFinish.PerformLayout()
        Me.gbData.ResumeLayout(False)
        Me.gbData.PerformLayout()
        Me.gbMain.ResumeLayout(False)
        Me.gbMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnNo As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnYes As LorviRix.TSi_RadioButton
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents gbData As System.Windows.Forms.GroupBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents lblProductKey As System.Windows.Forms.Label
    Friend WithEvents txtKey4 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey3 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSeriesNumber As System.Windows.Forms.Label
    Friend WithEvents txtProductKey As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents btnUpgrade As LorviRix.TSi_Button
    Friend WithEvents btnBack As LorviRix.TSi_Button
    Friend WithEvents gbFinish As System.Windows.Forms.GroupBox
    Friend WithEvents lblFinsih As System.Windows.Forms.Label
    Friend WithEvents btnFinish As LorviRix.TSi_Button
    Friend WithEvents rbtnWeb As LorviRix.TSi_RadioButton
    Friend WithEvents txtSeriesID As LorviRix.TSi_TextBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblDataTitle As System.Windows.Forms.Label
End Class
