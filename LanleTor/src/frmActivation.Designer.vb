<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivation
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
        Me.pnlMain = New DralaNorControls.DralanorPanel()
        Me.gboData = New System.Windows.Forms.GroupBox()
        Me.btnNext = New LorviRix.TSi_Button()
        Me.btnCancel = New LorviRix.TSi_Button()
        Me.txtSeries = New LorviRix.TSi_TextBox()
        Me.lblSeries = New System.Windows.Forms.Label()
        Me.txtPerson = New LorviRix.TSi_TextBox()
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.txtNo = New LorviRix.TSi_TextBox()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.txtCompany = New LorviRix.TSi_TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.picboxData = New System.Windows.Forms.PictureBox()
        Me.gboYes = New System.Windows.Forms.GroupBox()
        Me.btnYesFinish = New LorviRix.TSi_Button()
        Me.lblYes = New System.Windows.Forms.Label()
        Me.yespicbox = New System.Windows.Forms.PictureBox()
        Me.gboWeb = New System.Windows.Forms.GroupBox()
        Me.btnWebNext = New LorviRix.TSi_Button()
        Me.btnWebBack = New LorviRix.TSi_Button()
        Me.lblChecking = New System.Windows.Forms.Label()
        Me.pboWeb = New System.Windows.Forms.PictureBox()
        Me.gboActivate = New System.Windows.Forms.GroupBox()
        Me.btnActivateNext = New LorviRix.TSi_Button()
        Me.btnActivateBack = New LorviRix.TSi_Button()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txtKey4 = New System.Windows.Forms.TextBox()
        Me.txtKey3 = New System.Windows.Forms.TextBox()
        Me.txtKey2 = New System.Windows.Forms.TextBox()
        Me.txtKey1 = New System.Windows.Forms.TextBox()
        Me.lblSeriesNo = New System.Windows.Forms.Label()
        Me.txtProduct = New LorviRix.TSi_TextBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblActivation = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.gboNot = New System.Windows.Forms.GroupBox()
        Me.btnNotFinish = New LorviRix.TSi_Button()
        Me.lblNot = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gboQuestion = New System.Windows.Forms.GroupBox()
        Me.rbtnWeb = New LorviRix.TSi_RadioButton()
        Me.rbtnNo = New LorviRix.TSi_RadioButton()
        Me.btnQuestionNext = New LorviRix.TSi_Button()
        Me.btnBack = New LorviRix.TSi_Button()
        Me.pnQuestion = New System.Windows.Forms.Panel()
        Me.lblInfor = New System.Windows.Forms.Label()
        Me.rbtnYes = New LorviRix.TSi_RadioButton()
        Me.lblgboQuestion = New System.Windows.Forms.Label()
        Me.questionpicbox = New System.Windows.Forms.PictureBox()
        Me.pnlMain.SuspendLayout()
        Me.gboData.SuspendLayout()
        CType(Me.picboxData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboYes.SuspendLayout()
        CType(Me.yespicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboWeb.SuspendLayout()
        CType(Me.pboWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboActivate.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboNot.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboQuestion.SuspendLayout()
        Me.pnQuestion.SuspendLayout()
        CType(Me.questionpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.gboData)
        Me.pnlMain.Controls.Add(Me.gboYes)
        Me.pnlMain.Controls.Add(Me.gboWeb)
        Me.pnlMain.Controls.Add(Me.gboActivate)
        Me.pnlMain.Controls.Add(Me.gboNot)
        Me.pnlMain.Controls.Add(Me.gboQuestion)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(740, 452)
        Me.pnlMain.TabIndex = 6
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.btnNext)
        Me.gboData.Controls.Add(Me.btnCancel)
        Me.gboData.Controls.Add(Me.txtSeries)
        Me.gboData.Controls.Add(Me.lblSeries)
        Me.gboData.Controls.Add(Me.txtPerson)
        Me.gboData.Controls.Add(Me.lblPerson)
        Me.gboData.Controls.Add(Me.txtNo)
        Me.gboData.Controls.Add(Me.lblNo)
        Me.gboData.Controls.Add(Me.txtCompany)
        Me.gboData.Controls.Add(Me.lblCompany)
        Me.gboData.Controls.Add(Me.lblData)
        Me.gboData.Controls.Add(Me.picboxData)
        Me.gboData.Cursor = System.Windows.Forms.Cursors.Default
        Me.gboData.Location = New System.Drawing.Point(3, 12)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(10, 428)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        Me.gboData.Visible = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(645, 396)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 0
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
        Me.btnCancel.Location = New System.Drawing.Point(542, 396)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtSeries
        '
        Me.txtSeries.DataType = "string"
        Me.txtSeries.DecimalPoint = CType(0, Short)
        Me.txtSeries.FMergeMaxLength = 20
        Me.txtSeries.Location = New System.Drawing.Point(361, 243)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(149, 20)
        Me.txtSeries.TabIndex = 12
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.Location = New System.Drawing.Point(261, 243)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(50, 13)
        Me.lblSeries.TabIndex = 11
        Me.lblSeries.Text = "Series ID"
        '
        'txtPerson
        '
        Me.txtPerson.DataType = "string"
        Me.txtPerson.DecimalPoint = CType(0, Short)
        Me.txtPerson.FMergeMaxLength = 30
        Me.txtPerson.Location = New System.Drawing.Point(361, 196)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(297, 20)
        Me.txtPerson.TabIndex = 10
        '
        'lblPerson
        '
        Me.lblPerson.AutoSize = True
        Me.lblPerson.Location = New System.Drawing.Point(258, 196)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(87, 13)
        Me.lblPerson.TabIndex = 9
        Me.lblPerson.Text = "Person in charge"
        '
        'txtNo
        '
        Me.txtNo.DataType = "string"
        Me.txtNo.DecimalPoint = CType(0, Short)
        Me.txtNo.FMergeMaxLength = 20
        Me.txtNo.Location = New System.Drawing.Point(361, 149)
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(149, 20)
        Me.txtNo.TabIndex = 8
        '
        'lblNo
        '
        Me.lblNo.AutoSize = True
        Me.lblNo.Location = New System.Drawing.Point(258, 149)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(68, 13)
        Me.lblNo.TabIndex = 7
        Me.lblNo.Text = "Company No"
        '
        'txtCompany
        '
        Me.txtCompany.DataType = "string"
        Me.txtCompany.DecimalPoint = CType(0, Short)
        Me.txtCompany.FMergeMaxLength = 50
        Me.txtCompany.Location = New System.Drawing.Point(361, 107)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(297, 20)
        Me.txtCompany.TabIndex = 6
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(258, 107)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(82, 13)
        Me.lblCompany.TabIndex = 5
        Me.lblCompany.Text = "Company Name"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblData.Location = New System.Drawing.Point(258, 19)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(303, 18)
        Me.lblData.TabIndex = 4
        Me.lblData.Text = "Please fill up the following information."
        '
        'picboxData
        '
        Me.picboxData.Image = My.Resources.Resources.fotolia_126939
        Me.picboxData.Location = New System.Drawing.Point(15, 19)
        Me.picboxData.Name = "picboxData"
        Me.picboxData.Size = New System.Drawing.Size(212, 400)
        Me.picboxData.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picboxData.TabIndex = 0
        Me.picboxData.TabStop = False
        '
        'gboYes
        '
        Me.gboYes.Controls.Add(Me.btnYesFinish)
        Me.gboYes.Controls.Add(Me.lblYes)
        Me.gboYes.Controls.Add(Me.yespicbox)
        Me.gboYes.Location = New System.Drawing.Point(84, 5)
        Me.gboYes.Name = "gboYes"
        Me.gboYes.Size = New System.Drawing.Size(10, 429)
        Me.gboYes.TabIndex = 4
        Me.gboYes.TabStop = False
        Me.gboYes.Visible = False
        '
        'btnYesFinish
        '
        Me.btnYesFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnYesFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnYesFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnYesFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYesFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYesFinish.ForeColor = System.Drawing.Color.White
        Me.btnYesFinish.Location = New System.Drawing.Point(659, 390)
        Me.btnYesFinish.Name = "btnYesFinish"
        Me.btnYesFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnYesFinish.TabIndex = 2
        Me.btnYesFinish.Text = "Finish"
        Me.btnYesFinish.UseVisualStyleBackColor = True
        '
        'lblYes
        '
        Me.lblYes.AutoSize = True
        Me.lblYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYes.Location = New System.Drawing.Point(220, 98)
        Me.lblYes.Name = "lblYes"
        Me.lblYes.Size = New System.Drawing.Size(459, 54)
        Me.lblYes.TabIndex = 1
        Me.lblYes.Text = "The product activation process have been completed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please click the ""Finish"" button to close this wiza" & _
            "rd and to restart the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "applicaiton" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'yespicbox
        '
        Me.yespicbox.Image = My.Resources.Resources.fotolia_385542
        Me.yespicbox.Location = New System.Drawing.Point(13, 28)
        Me.yespicbox.Name = "yespicbox"
        Me.yespicbox.Size = New System.Drawing.Size(201, 385)
        Me.yespicbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.yespicbox.TabIndex = 0
        Me.yespicbox.TabStop = False
        '
        'gboWeb
        '
        Me.gboWeb.Controls.Add(Me.btnWebNext)
        Me.gboWeb.Controls.Add(Me.btnWebBack)
        Me.gboWeb.Controls.Add(Me.lblChecking)
        Me.gboWeb.Controls.Add(Me.pboWeb)
        Me.gboWeb.Location = New System.Drawing.Point(68, 9)
        Me.gboWeb.Name = "gboWeb"
        Me.gboWeb.Size = New System.Drawing.Size(10, 431)
        Me.gboWeb.TabIndex = 5
        Me.gboWeb.TabStop = False
        Me.gboWeb.Visible = False
        '
        'btnWebNext
        '
        Me.btnWebNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnWebNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnWebNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnWebNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWebNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWebNext.ForeColor = System.Drawing.Color.White
        Me.btnWebNext.Location = New System.Drawing.Point(642, 402)
        Me.btnWebNext.Name = "btnWebNext"
        Me.btnWebNext.Size = New System.Drawing.Size(75, 23)
        Me.btnWebNext.TabIndex = 3
        Me.btnWebNext.Text = "Next"
        Me.btnWebNext.UseVisualStyleBackColor = True
        '
        'btnWebBack
        '
        Me.btnWebBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnWebBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnWebBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnWebBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWebBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWebBack.ForeColor = System.Drawing.Color.White
        Me.btnWebBack.Location = New System.Drawing.Point(559, 402)
        Me.btnWebBack.Name = "btnWebBack"
        Me.btnWebBack.Size = New System.Drawing.Size(75, 23)
        Me.btnWebBack.TabIndex = 2
        Me.btnWebBack.Text = "Back"
        Me.btnWebBack.UseVisualStyleBackColor = True
        '
        'lblChecking
        '
        Me.lblChecking.AutoSize = True
        Me.lblChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChecking.Location = New System.Drawing.Point(206, 90)
        Me.lblChecking.Name = "lblChecking"
        Me.lblChecking.Size = New System.Drawing.Size(453, 20)
        Me.lblChecking.TabIndex = 1
        Me.lblChecking.Text = "Checking online web service to retrieve your activation key code"
        '
        'pboWeb
        '
        Me.pboWeb.Image = My.Resources.Resources.fotolia_1957311
        Me.pboWeb.Location = New System.Drawing.Point(15, 35)
        Me.pboWeb.Name = "pboWeb"
        Me.pboWeb.Size = New System.Drawing.Size(181, 374)
        Me.pboWeb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pboWeb.TabIndex = 0
        Me.pboWeb.TabStop = False
        '
        'gboActivate
        '
        Me.gboActivate.Controls.Add(Me.btnActivateNext)
        Me.gboActivate.Controls.Add(Me.btnActivateBack)
        Me.gboActivate.Controls.Add(Me.lbl3)
        Me.gboActivate.Controls.Add(Me.lbl2)
        Me.gboActivate.Controls.Add(Me.lbl1)
        Me.gboActivate.Controls.Add(Me.txtKey4)
        Me.gboActivate.Controls.Add(Me.txtKey3)
        Me.gboActivate.Controls.Add(Me.txtKey2)
        Me.gboActivate.Controls.Add(Me.txtKey1)
        Me.gboActivate.Controls.Add(Me.lblSeriesNo)
        Me.gboActivate.Controls.Add(Me.txtProduct)
        Me.gboActivate.Controls.Add(Me.lblProduct)
        Me.gboActivate.Controls.Add(Me.lblActivation)
        Me.gboActivate.Controls.Add(Me.PictureBox2)
        Me.gboActivate.Location = New System.Drawing.Point(51, 12)
        Me.gboActivate.Name = "gboActivate"
        Me.gboActivate.Size = New System.Drawing.Size(10, 426)
        Me.gboActivate.TabIndex = 3
        Me.gboActivate.TabStop = False
        Me.gboActivate.Visible = False
        '
        'btnActivateNext
        '
        Me.btnActivateNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnActivateNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnActivateNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnActivateNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivateNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivateNext.ForeColor = System.Drawing.Color.White
        Me.btnActivateNext.Location = New System.Drawing.Point(653, 388)
        Me.btnActivateNext.Name = "btnActivateNext"
        Me.btnActivateNext.Size = New System.Drawing.Size(75, 23)
        Me.btnActivateNext.TabIndex = 14
        Me.btnActivateNext.Text = "Activate"
        Me.btnActivateNext.UseVisualStyleBackColor = True
        '
        'btnActivateBack
        '
        Me.btnActivateBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnActivateBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnActivateBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnActivateBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivateBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivateBack.ForeColor = System.Drawing.Color.White
        Me.btnActivateBack.Location = New System.Drawing.Point(572, 388)
        Me.btnActivateBack.Name = "btnActivateBack"
        Me.btnActivateBack.Size = New System.Drawing.Size(75, 23)
        Me.btnActivateBack.TabIndex = 13
        Me.btnActivateBack.Text = "Back"
        Me.btnActivateBack.UseVisualStyleBackColor = True
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(590, 170)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(14, 20)
        Me.lbl3.TabIndex = 11
        Me.lbl3.Text = "-"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(465, 170)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(14, 20)
        Me.lbl2.TabIndex = 10
        Me.lbl2.Text = "-"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(341, 171)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(14, 20)
        Me.lbl1.TabIndex = 9
        Me.lbl1.Text = "-"
        '
        'txtKey4
        '
        Me.txtKey4.Location = New System.Drawing.Point(605, 172)
        Me.txtKey4.MaxLength = 8
        Me.txtKey4.Name = "txtKey4"
        Me.txtKey4.Size = New System.Drawing.Size(100, 20)
        Me.txtKey4.TabIndex = 8
        '
        'txtKey3
        '
        Me.txtKey3.Location = New System.Drawing.Point(486, 172)
        Me.txtKey3.MaxLength = 8
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.Size = New System.Drawing.Size(100, 20)
        Me.txtKey3.TabIndex = 7
        '
        'txtKey2
        '
        Me.txtKey2.Location = New System.Drawing.Point(359, 172)
        Me.txtKey2.MaxLength = 8
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.Size = New System.Drawing.Size(100, 20)
        Me.txtKey2.TabIndex = 6
        '
        'txtKey1
        '
        Me.txtKey1.Location = New System.Drawing.Point(238, 172)
        Me.txtKey1.MaxLength = 8
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.Size = New System.Drawing.Size(100, 20)
        Me.txtKey1.TabIndex = 5
        '
        'lblSeriesNo
        '
        Me.lblSeriesNo.AutoSize = True
        Me.lblSeriesNo.Location = New System.Drawing.Point(235, 155)
        Me.lblSeriesNo.Name = "lblSeriesNo"
        Me.lblSeriesNo.Size = New System.Drawing.Size(82, 13)
        Me.lblSeriesNo.TabIndex = 4
        Me.lblSeriesNo.Text = "Activation Code"
        '
        'txtProduct
        '
        Me.txtProduct.BackColor = System.Drawing.Color.White
        Me.txtProduct.DataType = "string"
        Me.txtProduct.DecimalPoint = CType(0, Short)
        Me.txtProduct.Enabled = False
        Me.txtProduct.FMergeMaxLength = 50
        Me.txtProduct.Location = New System.Drawing.Point(238, 107)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.ReadOnly = True
        Me.txtProduct.Size = New System.Drawing.Size(467, 20)
        Me.txtProduct.TabIndex = 3
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(238, 90)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(88, 13)
        Me.lblProduct.TabIndex = 2
        Me.lblProduct.Text = "Your product key"
        '
        'lblActivation
        '
        Me.lblActivation.AutoSize = True
        Me.lblActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivation.Location = New System.Drawing.Point(238, 19)
        Me.lblActivation.Name = "lblActivation"
        Me.lblActivation.Size = New System.Drawing.Size(467, 36)
        Me.lblActivation.TabIndex = 1
        Me.lblActivation.Text = "Please key in the 20 character into the registration key box," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can obtain to complete th" & _
            "e product activation process ..."
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.fotolia_24779
        Me.PictureBox2.Location = New System.Drawing.Point(8, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(219, 393)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'gboNot
        '
        Me.gboNot.Controls.Add(Me.btnNotFinish)
        Me.gboNot.Controls.Add(Me.lblNot)
        Me.gboNot.Controls.Add(Me.PictureBox1)
        Me.gboNot.Location = New System.Drawing.Point(36, 3)
        Me.gboNot.Name = "gboNot"
        Me.gboNot.Size = New System.Drawing.Size(10, 427)
        Me.gboNot.TabIndex = 2
        Me.gboNot.TabStop = False
        Me.gboNot.Visible = False
        '
        'btnNotFinish
        '
        Me.btnNotFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNotFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNotFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNotFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotFinish.ForeColor = System.Drawing.Color.White
        Me.btnNotFinish.Location = New System.Drawing.Point(655, 373)
        Me.btnNotFinish.Name = "btnNotFinish"
        Me.btnNotFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnNotFinish.TabIndex = 2
        Me.btnNotFinish.Text = "Finish"
        Me.btnNotFinish.UseVisualStyleBackColor = True
        '
        'lblNot
        '
        Me.lblNot.AutoSize = True
        Me.lblNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNot.Location = New System.Drawing.Point(258, 106)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(459, 90)
        Me.lblNot.TabIndex = 1
        Me.lblNot.Text = "After 30 days(s), you must activate FinEPS before you can " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "continue to use it, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please click t" & _
            "he ""Finish"" button to close this wizard and to restart the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "applicaiton to continue your trial."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.fotolia_385542
        Me.PictureBox1.Location = New System.Drawing.Point(15, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(212, 393)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'gboQuestion
        '
        Me.gboQuestion.Controls.Add(Me.rbtnWeb)
        Me.gboQuestion.Controls.Add(Me.rbtnNo)
        Me.gboQuestion.Controls.Add(Me.btnQuestionNext)
        Me.gboQuestion.Controls.Add(Me.btnBack)
        Me.gboQuestion.Controls.Add(Me.pnQuestion)
        Me.gboQuestion.Controls.Add(Me.rbtnYes)
        Me.gboQuestion.Controls.Add(Me.lblgboQuestion)
        Me.gboQuestion.Controls.Add(Me.questionpicbox)
        Me.gboQuestion.Location = New System.Drawing.Point(19, 5)
        Me.gboQuestion.Name = "gboQuestion"
        Me.gboQuestion.Size = New System.Drawing.Size(11, 426)
        Me.gboQuestion.TabIndex = 1
        Me.gboQuestion.TabStop = False
        Me.gboQuestion.Visible = False
        '
        'rbtnWeb
        '
        Me.rbtnWeb.AutoSize = True
        Me.rbtnWeb.Location = New System.Drawing.Point(237, 97)
        Me.rbtnWeb.Name = "rbtnWeb"
        Me.rbtnWeb.Size = New System.Drawing.Size(271, 17)
        Me.rbtnWeb.TabIndex = 3
        Me.rbtnWeb.TabStop = True
        Me.rbtnWeb.Text = "Web register (Internet connection must be available)"
        Me.rbtnWeb.UseVisualStyleBackColor = True
        '
        'rbtnNo
        '
        Me.rbtnNo.AutoSize = True
        Me.rbtnNo.Location = New System.Drawing.Point(237, 123)
        Me.rbtnNo.Name = "rbtnNo"
        Me.rbtnNo.Size = New System.Drawing.Size(207, 17)
        Me.rbtnNo.TabIndex = 4
        Me.rbtnNo.TabStop = True
        Me.rbtnNo.Text = "No I don't want to activate the product"
        Me.rbtnNo.UseVisualStyleBackColor = True
        '
        'btnQuestionNext
        '
        Me.btnQuestionNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnQuestionNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnQuestionNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnQuestionNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuestionNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuestionNext.ForeColor = System.Drawing.Color.White
        Me.btnQuestionNext.Location = New System.Drawing.Point(655, 370)
        Me.btnQuestionNext.Name = "btnQuestionNext"
        Me.btnQuestionNext.Size = New System.Drawing.Size(75, 23)
        Me.btnQuestionNext.TabIndex = 6
        Me.btnQuestionNext.Text = "Next"
        Me.btnQuestionNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(574, 370)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 5
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'pnQuestion
        '
        Me.pnQuestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnQuestion.Controls.Add(Me.lblInfor)
        Me.pnQuestion.Location = New System.Drawing.Point(237, 152)
        Me.pnQuestion.Name = "pnQuestion"
        Me.pnQuestion.Size = New System.Drawing.Size(441, 173)
        Me.pnQuestion.TabIndex = 5
        '
        'lblInfor
        '
        Me.lblInfor.AutoSize = True
        Me.lblInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfor.Location = New System.Drawing.Point(7, 29)
        Me.lblInfor.Name = "lblInfor"
        Me.lblInfor.Size = New System.Drawing.Size(400, 108)
        Me.lblInfor.TabIndex = 4
        Me.lblInfor.Text = "If you wait to activate, you can still use FinEPS, for 30 days. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "After 30 days(s) , you must acti" & _
            "vate FinEPS before" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you can continue to use it" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To continu" & _
            "e, click next"
        '
        'rbtnYes
        '
        Me.rbtnYes.AutoSize = True
        Me.rbtnYes.Location = New System.Drawing.Point(237, 71)
        Me.rbtnYes.Name = "rbtnYes"
        Me.rbtnYes.Size = New System.Drawing.Size(316, 17)
        Me.rbtnYes.TabIndex = 2
        Me.rbtnYes.TabStop = True
        Me.rbtnYes.Text = "Yes, I want to telephone a customer service  (555-0100 0199)"
        Me.rbtnYes.UseVisualStyleBackColor = True
        '
        'lblgboQuestion
        '
        Me.lblgboQuestion.AutoSize = True
        Me.lblgboQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgboQuestion.Location = New System.Drawing.Point(237, 19)
        Me.lblgboQuestion.Name = "lblgboQuestion"
        Me.lblgboQuestion.Size = New System.Drawing.Size(324, 18)
        Me.lblgboQuestion.TabIndex = 1
        Me.lblgboQuestion.Text = "Do you want to activate the FinEPS now ?"
        '
        'questionpicbox
        '
        Me.questionpicbox.Image = My.Resources.Resources.fotolia_2560617
        Me.questionpicbox.Location = New System.Drawing.Point(6, 19)
        Me.questionpicbox.Name = "questionpicbox"
        Me.questionpicbox.Size = New System.Drawing.Size(219, 393)
        Me.questionpicbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.questionpicbox.TabIndex = 0
        Me.questionpicbox.TabStop = False
        '
        'frmActivation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(740, 452)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActivation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FinEPS Activation"
        Me.pnlMain.ResumeLayout(False)
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        CType(Me.picboxData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboYes.ResumeLayout(False)
        Me.gboYes.PerformLayout()
        CType(Me.yespicbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboWeb.ResumeLayout(False)
        Me.gboWeb.PerformLayout()
        CType(Me.pboWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboActivate.ResumeLayout(False)
        Me.gboActivate.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboNot.ResumeLayout(False)
        Me.gboNot.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboQuestion.ResumeLayout(False)
        Me.gboQuestion.PerformLayout()
        Me.pnQuestion.ResumeLayout(False)
        Me.pnQuestion.PerformLayout()
        CType(Me.questionpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents picboxData As System.Windows.Forms.PictureBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As LorviRix.TSi_TextBox
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents txtNo As LorviRix.TSi_TextBox
    Friend WithEvents txtPerson As LorviRix.TSi_TextBox
    Friend WithEvents txtSeries As LorviRix.TSi_TextBox
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents gboQuestion As System.Windows.Forms.GroupBox
    Friend WithEvents questionpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents lblgboQuestion As System.Windows.Forms.Label
    Friend WithEvents rbtnNo As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnYes As LorviRix.TSi_RadioButton
    Friend WithEvents lblInfor As System.Windows.Forms.Label
    Friend WithEvents btnQuestionNext As LorviRix.TSi_Button
    Friend WithEvents btnBack As LorviRix.TSi_Button
    Friend WithEvents pnQuestion As System.Windows.Forms.Panel
    Friend WithEvents gboNot As System.Windows.Forms.GroupBox
    Friend WithEvents lblNot As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gboActivate As System.Windows.Forms.GroupBox
    Friend WithEvents btnNotFinish As LorviRix.TSi_Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblActivation As System.Windows.Forms.Label
    Friend WithEvents txtKey4 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey3 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKey1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSeriesNo As System.Windows.Forms.Label
    Friend WithEvents txtProduct As LorviRix.TSi_TextBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents btnActivateNext As LorviRix.TSi_Button
    Friend WithEvents btnActivateBack As LorviRix.TSi_Button
    Friend WithEvents gboYes As System.Windows.Forms.GroupBox
    Friend WithEvents lblYes As System.Windows.Forms.Label
    Friend WithEvents yespicbox As System.Windows.Forms.PictureBox
    Friend WithEvents btnYesFinish As LorviRix.TSi_Button
    Friend WithEvents rbtnWeb As LorviRix.TSi_RadioButton
    Friend WithEvents gboWeb As System.Windows.Forms.GroupBox
    Friend WithEvents lblChecking As System.Windows.Forms.Label
    Friend WithEvents pboWeb As System.Windows.Forms.PictureBox
    Friend WithEvents btnWebNext As LorviRix.TSi_Button
    Friend WithEvents btnWebBack As LorviRix.TSi_Button
    Friend WithEvents pnlMain As DralaNorControls.DralanorPanel
End Class
