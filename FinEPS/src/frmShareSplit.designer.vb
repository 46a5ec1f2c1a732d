Partial Class frmShareSplit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShareSplit))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tbcShareSplit = New System.Windows.Forms.TabControl
        Me.Browse = New System.Windows.Forms.TabPage
        Me.btnClose = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnNew = New LorviRix.TSi_Button
        Me.dgvSplit = New LorviRix.TSi_DataGridView
        Me.Detail = New System.Windows.Forms.TabPage
        Me.btnCancel = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.dpIssueDate = New LorviRix.TSi_DateTimePicker
        Me.btnNext = New LorviRix.TSi_Button
        Me.lblMain = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.txtMainCategory = New LorviRix.TSi_TextBox
        Me.cboSubCategory = New LorviRix.TSi_ComboBox
        Me.lblType = New System.Windows.Forms.Label
        Me.txtTypeOfShare = New LorviRix.TSi_TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.tbcDetail = New System.Windows.Forms.TabControl
        Me.tbcOrdinary = New System.Windows.Forms.TabPage
        Me.gboSplit = New System.Windows.Forms.GroupBox
        Me.lblSplit = New System.Windows.Forms.Label
        Me.lblNoExisting = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.OrdPicbox = New System.Windows.Forms.PictureBox
        Me.btnOrdReCal = New LorviRix.TSi_Button
        Me.btnLoad = New LorviRix.TSi_Button
        Me.dgvShareSplit = New System.Windows.Forms.DataGridView
        Me.lblnew = New System.Windows.Forms.Label
        Me.lblExisting = New System.Windows.Forms.Label
        Me.txtRatioTo = New LorviRix.TSi_TextBox
        Me.txtRatioFrom = New LorviRix.TSi_TextBox
        Me.lblRatio = New System.Windows.Forms.Label
        Me.Preference = New System.Windows.Forms.TabPage
        Me.gboPrefBonus = New System.Windows.Forms.GroupBox
        Me.Prefpicbox = New System.Windows.Forms.PictureBox
        Me.lblPrefOld = New System.Windows.Forms.Label
        Me.lblPrefNew = New System.Windows.Forms.Label
        Me.btnPrefDisplay = New LorviRix.TSi_Button
        Me.btnPrefReCal = New LorviRix.TSi_Button
        Me.cboPrefSub = New LorviRix.TSi_ComboBox
        Me.lblPrefSub = New System.Windows.Forms.Label
        Me.lblPrefRatio = New System.Windows.Forms.Label
        Me.dgvPref = New System.Windows.Forms.DataGridView
        Me.txtPrefFrom = New LorviRix.TSi_TextBox
        Me.btnConv = New LorviRix.TSi_Button
        Me.txtPrefTo = New LorviRix.TSi_TextBox
        Me.LoanStock = New System.Windows.Forms.TabPage
        Me.gboLSBonus = New System.Windows.Forms.GroupBox
        Me.LSpicbox = New System.Windows.Forms.PictureBox
        Me.lblLSOld = New System.Windows.Forms.Label
        Me.lblLSNew = New System.Windows.Forms.Label
        Me.btnLSDisplay = New LorviRix.TSi_Button
        Me.btnLSRecal = New LorviRix.TSi_Button
        Me.cboLSSub = New LorviRix.TSi_ComboBox
        Me.lblLSSub = New System.Windows.Forms.Label
        Me.lblLSRatio = New System.Windows.Forms.Label
        Me.dgvLS = New System.Windows.Forms.DataGridView
        Me.txtLSFrom = New LorviRix.TSi_TextBox
        Me.btnLSLoad = New LorviRix.TSi_Button
        Me.txtLSTo = New LorviRix.TSi_TextBox
        Me.Options = New System.Windows.Forms.TabPage
        Me.gboOpBonus = New System.Windows.Forms.GroupBox
        Me.OPpicbox = New System.Windows.Forms.PictureBox
        Me.lblOpOld = New System.Windows.Forms.Label
        Me.lblOpNew = New System.Windows.Forms.Label
        Me.btnOPDisplay = New LorviRix.TSi_Button
        Me.btnOPRecal = New LorviRix.TSi_Button
        Me.txtOPAdjMP = New LorviRix.TSi_TextBox
        Me.lblAdjust = New System.Windows.Forms.Label
        Me.txtOPAdjExer = New LorviRix.TSi_TextBox
        Me.lblExercisePrice = New System.Windows.Forms.Label
        Me.dgvOPPrice = New System.Windows.Forms.DataGridView
        Me.cboSub = New LorviRix.TSi_ComboBox
        Me.lblOptionSub = New System.Windows.Forms.Label
        Me.lblOpRatio = New System.Windows.Forms.Label
        Me.dgvOPBonus = New System.Windows.Forms.DataGridView
        Me.txtOptionFrom = New LorviRix.TSi_TextBox
        Me.btnOptBonus = New LorviRix.TSi_Button
        Me.txtOptionTo = New LorviRix.TSi_TextBox
        Me.Warrant = New System.Windows.Forms.TabPage
        Me.gboWarrant = New System.Windows.Forms.GroupBox
        Me.wrpicbox = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnWRRecal = New LorviRix.TSi_Button
        Me.btnWRDisplay = New LorviRix.TSi_Button
        Me.cboWRSub = New LorviRix.TSi_ComboBox
        Me.lblWRSub = New System.Windows.Forms.Label
        Me.txtERAdjust = New LorviRix.TSi_TextBox
        Me.lblWRAdjust = New System.Windows.Forms.Label
        Me.txtWRExerPrice = New LorviRix.TSi_TextBox
        Me.lblWRExerPrice = New System.Windows.Forms.Label
        Me.dgvWrExcerPrice = New System.Windows.Forms.DataGridView
        Me.lblWarrantRatio = New System.Windows.Forms.Label
        Me.dgvWRBonus = New System.Windows.Forms.DataGridView
        Me.txtWRFrom = New LorviRix.TSi_TextBox
        Me.btnWRAllocate = New LorviRix.TSi_Button
        Me.txtWarrant = New LorviRix.TSi_TextBox
        Me.ToolTipSplit = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbcShareSplit.SuspendLayout()
        Me.Browse.SuspendLayout()
        CType(Me.dgvSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.SuspendLayout()
        Me.gboData.SuspendLayout()
        Me.tbcDetail.SuspendLayout()
        Me.tbcOrdinary.SuspendLayout()
        Me.gboSplit.SuspendLayout()
        CType(Me.OrdPicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvShareSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Preference.SuspendLayout()
        Me.gboPrefBonus.SuspendLayout()
        CType(Me.Prefpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPref, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LoanStock.SuspendLayout()
        Me.gboLSBonus.SuspendLayout()
        CType(Me.LSpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Options.SuspendLayout()
        Me.gboOpBonus.SuspendLayout()
        CType(Me.OPpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOPPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOPBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Warrant.SuspendLayout()
        Me.gboWarrant.SuspendLayout()
        CType(Me.wrpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWrExcerPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWRBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcShareSplit
        '
        Me.tbcShareSplit.Controls.Add(Me.Browse)
        Me.tbcShareSplit.Controls.Add(Me.Detail)
        Me.tbcShareSplit.Location = New System.Drawing.Point(5, 5)
        Me.tbcShareSplit.Name = "tbcShareSplit"
        Me.tbcShareSplit.SelectedIndex = 0
        Me.tbcShareSplit.Size = New System.Drawing.Size(837, 543)
        Me.tbcShareSplit.TabIndex = 0
        '
        'Browse
        '
        Me.Browse.Controls.Add(Me.btnClose)
        Me.Browse.Controls.Add(Me.btnDelete)
        Me.Browse.Controls.Add(Me.btnNew)
        Me.Browse.Controls.Add(Me.dgvSplit)
        Me.Browse.Location = New System.Drawing.Point(4, 22)
        Me.Browse.Name = "Browse"
        Me.Browse.Padding = New System.Windows.Forms.Padding(3)
        Me.Browse.Size = New System.Drawing.Size(829, 517)
        Me.Browse.TabIndex = 0
        Me.Browse.Text = "Summary"
        Me.Browse.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(167, 425)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(86, 425)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(5, 425)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'dgvSplit
        '
        Me.dgvSplit.AllowUserToAddRows = False
        Me.dgvSplit.AllowUserToDeleteRows = False
        Me.dgvSplit.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvSplit.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSplit.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvSplit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSplit.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSplit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSplit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSplit.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSplit.EnableHeadersVisualStyles = False
        Me.dgvSplit.Location = New System.Drawing.Point(5, 5)
        Me.dgvSplit.MultiSelect = False
        Me.dgvSplit.Name = "dgvSplit"
        Me.dgvSplit.ReadOnly = True
        Me.dgvSplit.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSplit.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvSplit.RowTemplate.Height = 28
        Me.dgvSplit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSplit.Size = New System.Drawing.Size(734, 414)
        Me.dgvSplit.TabIndex = 1
        '
        'Detail
        '
        Me.Detail.Controls.Add(Me.btnCancel)
        Me.Detail.Controls.Add(Me.btnSave)
        Me.Detail.Controls.Add(Me.gboData)
        Me.Detail.Controls.Add(Me.tbcDetail)
        Me.Detail.Location = New System.Drawing.Point(4, 22)
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New System.Windows.Forms.Padding(3)
        Me.Detail.Size = New System.Drawing.Size(829, 517)
        Me.Detail.TabIndex = 1
        Me.Detail.Text = "Share Split Data Entry"
        Me.Detail.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(496, 490)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 23)
        Me.btnCancel.TabIndex = 51
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnSave.Enabled = False
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(258, 490)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 23)
        Me.btnSave.TabIndex = 50
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.dpIssueDate)
        Me.gboData.Controls.Add(Me.btnNext)
        Me.gboData.Controls.Add(Me.lblMain)
        Me.gboData.Controls.Add(Me.lblSub)
        Me.gboData.Controls.Add(Me.txtMainCategory)
        Me.gboData.Controls.Add(Me.cboSubCategory)
        Me.gboData.Controls.Add(Me.lblType)
        Me.gboData.Controls.Add(Me.txtTypeOfShare)
        Me.gboData.Controls.Add(Me.lblDate)
        Me.gboData.Location = New System.Drawing.Point(5, 5)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(747, 70)
        Me.gboData.TabIndex = 1
        Me.gboData.TabStop = False
        Me.gboData.Text = "Data Entry"
        '
        'dpIssueDate
        '
        Me.dpIssueDate.CustomFormat = "dd MMM yyyy"
        Me.dpIssueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpIssueDate.Location = New System.Drawing.Point(503, 43)
        Me.dpIssueDate.Name = "dpIssueDate"
        Me.dpIssueDate.Size = New System.Drawing.Size(139, 20)
        Me.dpIssueDate.TabIndex = 5
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(653, 40)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Location = New System.Drawing.Point(5, 20)
        Me.lblMain.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(136, 13)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Main Category of Securities"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(347, 20)
        Me.lblSub.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(132, 13)
        Me.lblSub.TabIndex = 0
        Me.lblSub.Text = "Sub Category of Securities"
        '
        'txtMainCategory
        '
        Me.txtMainCategory.BackColor = System.Drawing.Color.White
        Me.txtMainCategory.DataType = "string"
        Me.txtMainCategory.DecimalPoint = CType(0, Short)
        Me.txtMainCategory.Enabled = False
        Me.txtMainCategory.FMergeMaxLength = 10
        Me.txtMainCategory.Location = New System.Drawing.Point(161, 20)
        Me.txtMainCategory.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMainCategory.Name = "txtMainCategory"
        Me.txtMainCategory.ReadOnly = True
        Me.txtMainCategory.Size = New System.Drawing.Size(139, 20)
        Me.txtMainCategory.TabIndex = 2
        Me.txtMainCategory.TabStop = False
        Me.txtMainCategory.Text = "Ordinary Share"
        '
        'cboSubCategory
        '
        Me.cboSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboSubCategory.Enabled = False
        Me.cboSubCategory.FormattingEnabled = True
        Me.cboSubCategory.Location = New System.Drawing.Point(503, 20)
        Me.cboSubCategory.Margin = New System.Windows.Forms.Padding(2)
        Me.cboSubCategory.Name = "cboSubCategory"
        Me.cboSubCategory.Size = New System.Drawing.Size(139, 21)
        Me.cboSubCategory.TabIndex = 3
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(5, 43)
        Me.lblType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(102, 13)
        Me.lblType.TabIndex = 0
        Me.lblType.Text = "Type of Share Issue"
        '
        'txtTypeOfShare
        '
        Me.txtTypeOfShare.BackColor = System.Drawing.Color.White
        Me.txtTypeOfShare.DataType = "string"
        Me.txtTypeOfShare.DecimalPoint = CType(0, Short)
        Me.txtTypeOfShare.Enabled = False
        Me.txtTypeOfShare.FMergeMaxLength = 10
        Me.txtTypeOfShare.Location = New System.Drawing.Point(161, 43)
        Me.txtTypeOfShare.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTypeOfShare.Name = "txtTypeOfShare"
        Me.txtTypeOfShare.ReadOnly = True
        Me.txtTypeOfShare.Size = New System.Drawing.Size(139, 20)
        Me.txtTypeOfShare.TabIndex = 4
        Me.txtTypeOfShare.TabStop = False
        Me.txtTypeOfShare.Text = "Share Split"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(347, 43)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(58, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Issue Date"
        '
        'tbcDetail
        '
        Me.tbcDetail.Controls.Add(Me.tbcOrdinary)
        Me.tbcDetail.Controls.Add(Me.Preference)
        Me.tbcDetail.Controls.Add(Me.LoanStock)
        Me.tbcDetail.Controls.Add(Me.Options)
        Me.tbcDetail.Controls.Add(Me.Warrant)
        Me.tbcDetail.Enabled = False
        Me.tbcDetail.Location = New System.Drawing.Point(5, 80)
        Me.tbcDetail.Name = "tbcDetail"
        Me.tbcDetail.SelectedIndex = 0
        Me.tbcDetail.Size = New System.Drawing.Size(818, 409)
        Me.tbcDetail.TabIndex = 7
        '
        'tbcOrdinary
        '
        Me.tbcOrdinary.Controls.Add(Me.gboSplit)
        Me.tbcOrdinary.Location = New System.Drawing.Point(4, 22)
        Me.tbcOrdinary.Name = "tbcOrdinary"
        Me.tbcOrdinary.Padding = New System.Windows.Forms.Padding(3)
        Me.tbcOrdinary.Size = New System.Drawing.Size(810, 383)
        Me.tbcOrdinary.TabIndex = 0
        Me.tbcOrdinary.Text = "Ordinary Share"
        Me.tbcOrdinary.UseVisualStyleBackColor = True
        '
        'gboSplit
        '
        Me.gboSplit.Controls.Add(Me.lblSplit)
        Me.gboSplit.Controls.Add(Me.lblNoExisting)
        Me.gboSplit.Controls.Add(Me.lblTotal)
        Me.gboSplit.Controls.Add(Me.OrdPicbox)
        Me.gboSplit.Controls.Add(Me.btnOrdReCal)
        Me.gboSplit.Controls.Add(Me.btnLoad)
        Me.gboSplit.Controls.Add(Me.dgvShareSplit)
        Me.gboSplit.Controls.Add(Me.lblnew)
        Me.gboSplit.Controls.Add(Me.lblExisting)
        Me.gboSplit.Controls.Add(Me.txtRatioTo)
        Me.gboSplit.Controls.Add(Me.txtRatioFrom)
        Me.gboSplit.Controls.Add(Me.lblRatio)
        Me.gboSplit.Location = New System.Drawing.Point(5, 5)
        Me.gboSplit.Margin = New System.Windows.Forms.Padding(2)
        Me.gboSplit.Name = "gboSplit"
        Me.gboSplit.Padding = New System.Windows.Forms.Padding(2)
        Me.gboSplit.Size = New System.Drawing.Size(800, 373)
        Me.gboSplit.TabIndex = 1
        Me.gboSplit.TabStop = False
        Me.gboSplit.Text = "Share Split"
        '
        'lblSplit
        '
        Me.lblSplit.AutoSize = True
        Me.lblSplit.Location = New System.Drawing.Point(589, 352)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(13, 13)
        Me.lblSplit.TabIndex = 38
        Me.lblSplit.Text = "0"
        '
        'lblNoExisting
        '
        Me.lblNoExisting.AutoSize = True
        Me.lblNoExisting.Location = New System.Drawing.Point(451, 352)
        Me.lblNoExisting.Name = "lblNoExisting"
        Me.lblNoExisting.Size = New System.Drawing.Size(13, 13)
        Me.lblNoExisting.TabIndex = 37
        Me.lblNoExisting.Text = "0"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(5, 352)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(31, 13)
        Me.lblTotal.TabIndex = 36
        Me.lblTotal.Text = "Total"
        '
        'OrdPicbox
        '
        Me.OrdPicbox.Image = CType(resources.GetObject("OrdPicbox.Image"), System.Drawing.Image)
        Me.OrdPicbox.Location = New System.Drawing.Point(765, 20)
        Me.OrdPicbox.Name = "OrdPicbox"
        Me.OrdPicbox.Size = New System.Drawing.Size(30, 30)
        Me.OrdPicbox.TabIndex = 35
        Me.OrdPicbox.TabStop = False
        '
        'btnOrdReCal
        '
        Me.btnOrdReCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOrdReCal.Enabled = False
        Me.btnOrdReCal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOrdReCal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOrdReCal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrdReCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrdReCal.ForeColor = System.Drawing.Color.White
        Me.btnOrdReCal.Location = New System.Drawing.Point(507, 20)
        Me.btnOrdReCal.Name = "btnOrdReCal"
        Me.btnOrdReCal.Size = New System.Drawing.Size(97, 23)
        Me.btnOrdReCal.TabIndex = 3
        Me.btnOrdReCal.Text = "Recalculate"
        Me.btnOrdReCal.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLoad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLoad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoad.ForeColor = System.Drawing.Color.White
        Me.btnLoad.Location = New System.Drawing.Point(610, 20)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(149, 23)
        Me.btnLoad.TabIndex = 4
        Me.btnLoad.Text = "Allocate Share Split"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'dgvShareSplit
        '
        Me.dgvShareSplit.AllowUserToAddRows = False
        Me.dgvShareSplit.AllowUserToDeleteRows = False
        Me.dgvShareSplit.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvShareSplit.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvShareSplit.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvShareSplit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvShareSplit.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShareSplit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvShareSplit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvShareSplit.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvShareSplit.EnableHeadersVisualStyles = False
        Me.dgvShareSplit.Location = New System.Drawing.Point(5, 47)
        Me.dgvShareSplit.Name = "dgvShareSplit"
        Me.dgvShareSplit.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShareSplit.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvShareSplit.Size = New System.Drawing.Size(754, 300)
        Me.dgvShareSplit.TabIndex = 5
        '
        'lblnew
        '
        Me.lblnew.AutoSize = True
        Me.lblnew.Location = New System.Drawing.Point(390, 20)
        Me.lblnew.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblnew.Name = "lblnew"
        Me.lblnew.Size = New System.Drawing.Size(67, 13)
        Me.lblnew.TabIndex = 4
        Me.lblnew.Text = "new share(s)"
        '
        'lblExisting
        '
        Me.lblExisting.AutoSize = True
        Me.lblExisting.Location = New System.Drawing.Point(206, 20)
        Me.lblExisting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblExisting.Name = "lblExisting"
        Me.lblExisting.Size = New System.Drawing.Size(126, 13)
        Me.lblExisting.TabIndex = 4
        Me.lblExisting.Text = "Existing Share(s) become"
        '
        'txtRatioTo
        '
        Me.txtRatioTo.DataType = "integer"
        Me.txtRatioTo.DecimalPoint = CType(0, Short)
        Me.txtRatioTo.FMergeMaxLength = 8
        Me.txtRatioTo.Location = New System.Drawing.Point(336, 20)
        Me.txtRatioTo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRatioTo.MaxLength = 20
        Me.txtRatioTo.Name = "txtRatioTo"
        Me.txtRatioTo.Size = New System.Drawing.Size(50, 20)
        Me.txtRatioTo.TabIndex = 2
        '
        'txtRatioFrom
        '
        Me.txtRatioFrom.DataType = "integer"
        Me.txtRatioFrom.DecimalPoint = CType(0, Short)
        Me.txtRatioFrom.FMergeMaxLength = 8
        Me.txtRatioFrom.Location = New System.Drawing.Point(152, 20)
        Me.txtRatioFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRatioFrom.MaxLength = 20
        Me.txtRatioFrom.Name = "txtRatioFrom"
        Me.txtRatioFrom.Size = New System.Drawing.Size(50, 20)
        Me.txtRatioFrom.TabIndex = 1
        '
        'lblRatio
        '
        Me.lblRatio.AutoSize = True
        Me.lblRatio.Location = New System.Drawing.Point(5, 20)
        Me.lblRatio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Size = New System.Drawing.Size(32, 13)
        Me.lblRatio.TabIndex = 0
        Me.lblRatio.Text = "Ratio"
        '
        'Preference
        '
        Me.Preference.Controls.Add(Me.gboPrefBonus)
        Me.Preference.Location = New System.Drawing.Point(4, 22)
        Me.Preference.Name = "Preference"
        Me.Preference.Padding = New System.Windows.Forms.Padding(3)
        Me.Preference.Size = New System.Drawing.Size(810, 383)
        Me.Preference.TabIndex = 1
        Me.Preference.Text = "Preference Share Ratio"
        Me.Preference.UseVisualStyleBackColor = True
        '
        'gboPrefBonus
        '
        Me.gboPrefBonus.Controls.Add(Me.Prefpicbox)
        Me.gboPrefBonus.Controls.Add(Me.lblPrefOld)
        Me.gboPrefBonus.Controls.Add(Me.lblPrefNew)
        Me.gboPrefBonus.Controls.Add(Me.btnPrefDisplay)
        Me.gboPrefBonus.Controls.Add(Me.btnPrefReCal)
        Me.gboPrefBonus.Controls.Add(Me.cboPrefSub)
        Me.gboPrefBonus.Controls.Add(Me.lblPrefSub)
        Me.gboPrefBonus.Controls.Add(Me.lblPrefRatio)
        Me.gboPrefBonus.Controls.Add(Me.dgvPref)
        Me.gboPrefBonus.Controls.Add(Me.txtPrefFrom)
        Me.gboPrefBonus.Controls.Add(Me.btnConv)
        Me.gboPrefBonus.Controls.Add(Me.txtPrefTo)
        Me.gboPrefBonus.Location = New System.Drawing.Point(5, 5)
        Me.gboPrefBonus.Name = "gboPrefBonus"
        Me.gboPrefBonus.Size = New System.Drawing.Size(738, 331)
        Me.gboPrefBonus.TabIndex = 13
        Me.gboPrefBonus.TabStop = False
        Me.gboPrefBonus.Text = "Share Split"
        '
        'Prefpicbox
        '
        Me.Prefpicbox.Image = CType(resources.GetObject("Prefpicbox.Image"), System.Drawing.Image)
        Me.Prefpicbox.Location = New System.Drawing.Point(702, 20)
        Me.Prefpicbox.Name = "Prefpicbox"
        Me.Prefpicbox.Size = New System.Drawing.Size(30, 30)
        Me.Prefpicbox.TabIndex = 34
        Me.Prefpicbox.TabStop = False
        '
        'lblPrefOld
        '
        Me.lblPrefOld.AutoSize = True
        Me.lblPrefOld.Location = New System.Drawing.Point(222, 46)
        Me.lblPrefOld.Name = "lblPrefOld"
        Me.lblPrefOld.Size = New System.Drawing.Size(96, 13)
        Me.lblPrefOld.TabIndex = 17
        Me.lblPrefOld.Text = "Current Entitlement"
        '
        'lblPrefNew
        '
        Me.lblPrefNew.AutoSize = True
        Me.lblPrefNew.Location = New System.Drawing.Point(393, 46)
        Me.lblPrefNew.Name = "lblPrefNew"
        Me.lblPrefNew.Size = New System.Drawing.Size(101, 13)
        Me.lblPrefNew.TabIndex = 16
        Me.lblPrefNew.Text = "Revised Entitlement"
        '
        'btnPrefDisplay
        '
        Me.btnPrefDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnPrefDisplay.Enabled = False
        Me.btnPrefDisplay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnPrefDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPrefDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrefDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrefDisplay.ForeColor = System.Drawing.Color.White
        Me.btnPrefDisplay.Location = New System.Drawing.Point(621, 46)
        Me.btnPrefDisplay.Name = "btnPrefDisplay"
        Me.btnPrefDisplay.Size = New System.Drawing.Size(75, 23)
        Me.btnPrefDisplay.TabIndex = 6
        Me.btnPrefDisplay.Text = "Display"
        Me.btnPrefDisplay.UseVisualStyleBackColor = True
        '
        'btnPrefReCal
        '
        Me.btnPrefReCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnPrefReCal.Enabled = False
        Me.btnPrefReCal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnPrefReCal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnPrefReCal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrefReCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrefReCal.ForeColor = System.Drawing.Color.White
        Me.btnPrefReCal.Location = New System.Drawing.Point(444, 20)
        Me.btnPrefReCal.Name = "btnPrefReCal"
        Me.btnPrefReCal.Size = New System.Drawing.Size(97, 23)
        Me.btnPrefReCal.TabIndex = 4
        Me.btnPrefReCal.Text = "Recalculate"
        Me.btnPrefReCal.UseVisualStyleBackColor = True
        '
        'cboPrefSub
        '
        Me.cboPrefSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrefSub.FormattingEnabled = True
        Me.cboPrefSub.Location = New System.Drawing.Point(152, 20)
        Me.cboPrefSub.Name = "cboPrefSub"
        Me.cboPrefSub.Size = New System.Drawing.Size(121, 21)
        Me.cboPrefSub.TabIndex = 1
        '
        'lblPrefSub
        '
        Me.lblPrefSub.AutoSize = True
        Me.lblPrefSub.Location = New System.Drawing.Point(5, 20)
        Me.lblPrefSub.Name = "lblPrefSub"
        Me.lblPrefSub.Size = New System.Drawing.Size(132, 13)
        Me.lblPrefSub.TabIndex = 12
        Me.lblPrefSub.Text = "Sub Category of Securities"
        '
        'lblPrefRatio
        '
        Me.lblPrefRatio.AutoSize = True
        Me.lblPrefRatio.Location = New System.Drawing.Point(5, 46)
        Me.lblPrefRatio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPrefRatio.Name = "lblPrefRatio"
        Me.lblPrefRatio.Size = New System.Drawing.Size(83, 13)
        Me.lblPrefRatio.TabIndex = 5
        Me.lblPrefRatio.Text = "Conversion ratio"
        '
        'dgvPref
        '
        Me.dgvPref.AllowUserToAddRows = False
        Me.dgvPref.AllowUserToDeleteRows = False
        Me.dgvPref.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvPref.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvPref.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvPref.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPref.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPref.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvPref.ColumnHeadersHeight = 30
        Me.dgvPref.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPref.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvPref.EnableHeadersVisualStyles = False
        Me.dgvPref.Location = New System.Drawing.Point(6, 71)
        Me.dgvPref.MultiSelect = False
        Me.dgvPref.Name = "dgvPref"
        Me.dgvPref.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPref.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvPref.RowHeadersWidth = 20
        Me.dgvPref.Size = New System.Drawing.Size(690, 250)
        Me.dgvPref.TabIndex = 7
        '
        'txtPrefFrom
        '
        Me.txtPrefFrom.BackColor = System.Drawing.Color.White
        Me.txtPrefFrom.DataType = "integer"
        Me.txtPrefFrom.DecimalPoint = CType(0, Short)
        Me.txtPrefFrom.FMergeMaxLength = 8
        Me.txtPrefFrom.Location = New System.Drawing.Point(152, 46)
        Me.txtPrefFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPrefFrom.MaxLength = 20
        Me.txtPrefFrom.Name = "txtPrefFrom"
        Me.txtPrefFrom.Size = New System.Drawing.Size(65, 20)
        Me.txtPrefFrom.TabIndex = 2
        '
        'btnConv
        '
        Me.btnConv.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnConv.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnConv.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnConv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConv.ForeColor = System.Drawing.Color.White
        Me.btnConv.Location = New System.Drawing.Point(547, 20)
        Me.btnConv.Name = "btnConv"
        Me.btnConv.Size = New System.Drawing.Size(149, 23)
        Me.btnConv.TabIndex = 5
        Me.btnConv.Text = "Allocate Share Split"
        Me.btnConv.UseVisualStyleBackColor = True
        '
        'txtPrefTo
        '
        Me.txtPrefTo.DataType = "integer"
        Me.txtPrefTo.DecimalPoint = CType(0, Short)
        Me.txtPrefTo.FMergeMaxLength = 8
        Me.txtPrefTo.Location = New System.Drawing.Point(323, 46)
        Me.txtPrefTo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPrefTo.MaxLength = 20
        Me.txtPrefTo.Name = "txtPrefTo"
        Me.txtPrefTo.Size = New System.Drawing.Size(65, 20)
        Me.txtPrefTo.TabIndex = 3
        '
        'LoanStock
        '
        Me.LoanStock.Controls.Add(Me.gboLSBonus)
        Me.LoanStock.Location = New System.Drawing.Point(4, 22)
        Me.LoanStock.Name = "LoanStock"
        Me.LoanStock.Size = New System.Drawing.Size(810, 383)
        Me.LoanStock.TabIndex = 2
        Me.LoanStock.Text = "Loan Stock Ratio"
        Me.LoanStock.UseVisualStyleBackColor = True
        '
        'gboLSBonus
        '
        Me.gboLSBonus.Controls.Add(Me.LSpicbox)
        Me.gboLSBonus.Controls.Add(Me.lblLSOld)
        Me.gboLSBonus.Controls.Add(Me.lblLSNew)
        Me.gboLSBonus.Controls.Add(Me.btnLSDisplay)
        Me.gboLSBonus.Controls.Add(Me.btnLSRecal)
        Me.gboLSBonus.Controls.Add(Me.cboLSSub)
        Me.gboLSBonus.Controls.Add(Me.lblLSSub)
        Me.gboLSBonus.Controls.Add(Me.lblLSRatio)
        Me.gboLSBonus.Controls.Add(Me.dgvLS)
        Me.gboLSBonus.Controls.Add(Me.txtLSFrom)
        Me.gboLSBonus.Controls.Add(Me.btnLSLoad)
        Me.gboLSBonus.Controls.Add(Me.txtLSTo)
        Me.gboLSBonus.Location = New System.Drawing.Point(5, 5)
        Me.gboLSBonus.Name = "gboLSBonus"
        Me.gboLSBonus.Size = New System.Drawing.Size(738, 341)
        Me.gboLSBonus.TabIndex = 14
        Me.gboLSBonus.TabStop = False
        Me.gboLSBonus.Text = "Share Split"
        '
        'LSpicbox
        '
        Me.LSpicbox.Image = CType(resources.GetObject("LSpicbox.Image"), System.Drawing.Image)
        Me.LSpicbox.Location = New System.Drawing.Point(702, 20)
        Me.LSpicbox.Name = "LSpicbox"
        Me.LSpicbox.Size = New System.Drawing.Size(30, 30)
        Me.LSpicbox.TabIndex = 33
        Me.LSpicbox.TabStop = False
        '
        'lblLSOld
        '
        Me.lblLSOld.AutoSize = True
        Me.lblLSOld.Location = New System.Drawing.Point(222, 46)
        Me.lblLSOld.Name = "lblLSOld"
        Me.lblLSOld.Size = New System.Drawing.Size(96, 13)
        Me.lblLSOld.TabIndex = 18
        Me.lblLSOld.Text = "Current Entitlement"
        '
        'lblLSNew
        '
        Me.lblLSNew.AutoSize = True
        Me.lblLSNew.Location = New System.Drawing.Point(393, 46)
        Me.lblLSNew.Name = "lblLSNew"
        Me.lblLSNew.Size = New System.Drawing.Size(101, 13)
        Me.lblLSNew.TabIndex = 17
        Me.lblLSNew.Text = "Revised Entitlement"
        '
        'btnLSDisplay
        '
        Me.btnLSDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLSDisplay.Enabled = False
        Me.btnLSDisplay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLSDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLSDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLSDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLSDisplay.ForeColor = System.Drawing.Color.White
        Me.btnLSDisplay.Location = New System.Drawing.Point(621, 46)
        Me.btnLSDisplay.Name = "btnLSDisplay"
        Me.btnLSDisplay.Size = New System.Drawing.Size(75, 23)
        Me.btnLSDisplay.TabIndex = 6
        Me.btnLSDisplay.Text = "Display"
        Me.btnLSDisplay.UseVisualStyleBackColor = True
        '
        'btnLSRecal
        '
        Me.btnLSRecal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLSRecal.Enabled = False
        Me.btnLSRecal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLSRecal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLSRecal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLSRecal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLSRecal.ForeColor = System.Drawing.Color.White
        Me.btnLSRecal.Location = New System.Drawing.Point(444, 20)
        Me.btnLSRecal.Name = "btnLSRecal"
        Me.btnLSRecal.Size = New System.Drawing.Size(97, 23)
        Me.btnLSRecal.TabIndex = 4
        Me.btnLSRecal.Text = "Recalculate"
        Me.btnLSRecal.UseVisualStyleBackColor = True
        '
        'cboLSSub
        '
        Me.cboLSSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLSSub.FormattingEnabled = True
        Me.cboLSSub.Location = New System.Drawing.Point(152, 20)
        Me.cboLSSub.Name = "cboLSSub"
        Me.cboLSSub.Size = New System.Drawing.Size(121, 21)
        Me.cboLSSub.TabIndex = 1
        '
        'lblLSSub
        '
        Me.lblLSSub.AutoSize = True
        Me.lblLSSub.Location = New System.Drawing.Point(5, 20)
        Me.lblLSSub.Name = "lblLSSub"
        Me.lblLSSub.Size = New System.Drawing.Size(132, 13)
        Me.lblLSSub.TabIndex = 12
        Me.lblLSSub.Text = "Sub Category of Securities"
        '
        'lblLSRatio
        '
        Me.lblLSRatio.AutoSize = True
        Me.lblLSRatio.Location = New System.Drawing.Point(5, 46)
        Me.lblLSRatio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLSRatio.Name = "lblLSRatio"
        Me.lblLSRatio.Size = New System.Drawing.Size(83, 13)
        Me.lblLSRatio.TabIndex = 5
        Me.lblLSRatio.Text = "Conversion ratio"
        '
        'dgvLS
        '
        Me.dgvLS.AllowUserToAddRows = False
        Me.dgvLS.AllowUserToDeleteRows = False
        Me.dgvLS.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvLS.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvLS.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvLS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLS.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvLS.ColumnHeadersHeight = 30
        Me.dgvLS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLS.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvLS.EnableHeadersVisualStyles = False
        Me.dgvLS.Location = New System.Drawing.Point(6, 71)
        Me.dgvLS.Name = "dgvLS"
        Me.dgvLS.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLS.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvLS.RowHeadersWidth = 20
        Me.dgvLS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLS.Size = New System.Drawing.Size(690, 250)
        Me.dgvLS.TabIndex = 7
        '
        'txtLSFrom
        '
        Me.txtLSFrom.BackColor = System.Drawing.Color.White
        Me.txtLSFrom.DataType = "integer"
        Me.txtLSFrom.DecimalPoint = CType(0, Short)
        Me.txtLSFrom.FMergeMaxLength = 8
        Me.txtLSFrom.Location = New System.Drawing.Point(152, 46)
        Me.txtLSFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLSFrom.MaxLength = 20
        Me.txtLSFrom.Name = "txtLSFrom"
        Me.txtLSFrom.Size = New System.Drawing.Size(65, 20)
        Me.txtLSFrom.TabIndex = 2
        '
        'btnLSLoad
        '
        Me.btnLSLoad.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnLSLoad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnLSLoad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnLSLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLSLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLSLoad.ForeColor = System.Drawing.Color.White
        Me.btnLSLoad.Location = New System.Drawing.Point(547, 20)
        Me.btnLSLoad.Name = "btnLSLoad"
        Me.btnLSLoad.Size = New System.Drawing.Size(149, 23)
        Me.btnLSLoad.TabIndex = 5
        Me.btnLSLoad.Text = "Allocate Share Split"
        Me.btnLSLoad.UseVisualStyleBackColor = True
        '
        'txtLSTo
        '
        Me.txtLSTo.DataType = "integer"
        Me.txtLSTo.DecimalPoint = CType(0, Short)
        Me.txtLSTo.FMergeMaxLength = 8
        Me.txtLSTo.Location = New System.Drawing.Point(323, 46)
        Me.txtLSTo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLSTo.MaxLength = 20
        Me.txtLSTo.Name = "txtLSTo"
        Me.txtLSTo.Size = New System.Drawing.Size(65, 20)
        Me.txtLSTo.TabIndex = 3
        '
        'Options
        '
        Me.Options.Controls.Add(Me.gboOpBonus)
        Me.Options.Location = New System.Drawing.Point(4, 22)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(810, 383)
        Me.Options.TabIndex = 3
        Me.Options.Text = "Option Ratio & Exercise Price"
        Me.Options.UseVisualStyleBackColor = True
        '
        'gboOpBonus
        '
        Me.gboOpBonus.Controls.Add(Me.OPpicbox)
        Me.gboOpBonus.Controls.Add(Me.lblOpOld)
        Me.gboOpBonus.Controls.Add(Me.lblOpNew)
        Me.gboOpBonus.Controls.Add(Me.btnOPDisplay)
        Me.gboOpBonus.Controls.Add(Me.btnOPRecal)
        Me.gboOpBonus.Controls.Add(Me.txtOPAdjMP)
        Me.gboOpBonus.Controls.Add(Me.lblAdjust)
        Me.gboOpBonus.Controls.Add(Me.txtOPAdjExer)
        Me.gboOpBonus.Controls.Add(Me.lblExercisePrice)
        Me.gboOpBonus.Controls.Add(Me.dgvOPPrice)
        Me.gboOpBonus.Controls.Add(Me.cboSub)
        Me.gboOpBonus.Controls.Add(Me.lblOptionSub)
        Me.gboOpBonus.Controls.Add(Me.lblOpRatio)
        Me.gboOpBonus.Controls.Add(Me.dgvOPBonus)
        Me.gboOpBonus.Controls.Add(Me.txtOptionFrom)
        Me.gboOpBonus.Controls.Add(Me.btnOptBonus)
        Me.gboOpBonus.Controls.Add(Me.txtOptionTo)
        Me.gboOpBonus.Location = New System.Drawing.Point(5, 5)
        Me.gboOpBonus.Name = "gboOpBonus"
        Me.gboOpBonus.Size = New System.Drawing.Size(746, 368)
        Me.gboOpBonus.TabIndex = 15
        Me.gboOpBonus.TabStop = False
        Me.gboOpBonus.Text = "Share Split"
        '
        'OPpicbox
        '
        Me.OPpicbox.Image = CType(resources.GetObject("OPpicbox.Image"), System.Drawing.Image)
        Me.OPpicbox.Location = New System.Drawing.Point(711, 20)
        Me.OPpicbox.Name = "OPpicbox"
        Me.OPpicbox.Size = New System.Drawing.Size(30, 30)
        Me.OPpicbox.TabIndex = 32
        Me.OPpicbox.TabStop = False
        '
        'lblOpOld
        '
        Me.lblOpOld.AutoSize = True
        Me.lblOpOld.Location = New System.Drawing.Point(241, 44)
        Me.lblOpOld.Name = "lblOpOld"
        Me.lblOpOld.Size = New System.Drawing.Size(96, 13)
        Me.lblOpOld.TabIndex = 25
        Me.lblOpOld.Text = "Current Entitlement"
        '
        'lblOpNew
        '
        Me.lblOpNew.AutoSize = True
        Me.lblOpNew.Location = New System.Drawing.Point(412, 44)
        Me.lblOpNew.Name = "lblOpNew"
        Me.lblOpNew.Size = New System.Drawing.Size(101, 13)
        Me.lblOpNew.TabIndex = 24
        Me.lblOpNew.Text = "Revised Entitlement"
        '
        'btnOPDisplay
        '
        Me.btnOPDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOPDisplay.Enabled = False
        Me.btnOPDisplay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOPDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOPDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOPDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOPDisplay.ForeColor = System.Drawing.Color.White
        Me.btnOPDisplay.Location = New System.Drawing.Point(630, 49)
        Me.btnOPDisplay.Name = "btnOPDisplay"
        Me.btnOPDisplay.Size = New System.Drawing.Size(75, 23)
        Me.btnOPDisplay.TabIndex = 8
        Me.btnOPDisplay.Text = "Display"
        Me.btnOPDisplay.UseVisualStyleBackColor = True
        '
        'btnOPRecal
        '
        Me.btnOPRecal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOPRecal.Enabled = False
        Me.btnOPRecal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOPRecal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOPRecal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOPRecal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOPRecal.ForeColor = System.Drawing.Color.White
        Me.btnOPRecal.Location = New System.Drawing.Point(463, 20)
        Me.btnOPRecal.Name = "btnOPRecal"
        Me.btnOPRecal.Size = New System.Drawing.Size(91, 23)
        Me.btnOPRecal.TabIndex = 6
        Me.btnOPRecal.Text = "Recalculate"
        Me.btnOPRecal.UseVisualStyleBackColor = True
        '
        'txtOPAdjMP
        '
        Me.txtOPAdjMP.DataType = "decimal"
        Me.txtOPAdjMP.DecimalPoint = CType(6, Short)
        Me.txtOPAdjMP.FMergeMaxLength = 11
        Me.txtOPAdjMP.Location = New System.Drawing.Point(400, 67)
        Me.txtOPAdjMP.MaxLength = 20
        Me.txtOPAdjMP.Name = "txtOPAdjMP"
        Me.txtOPAdjMP.Size = New System.Drawing.Size(65, 20)
        Me.txtOPAdjMP.TabIndex = 5
        '
        'lblAdjust
        '
        Me.lblAdjust.AutoSize = True
        Me.lblAdjust.Location = New System.Drawing.Point(241, 67)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(153, 13)
        Me.lblAdjust.TabIndex = 20
        Me.lblAdjust.Text = "Ratio for adjusting market price"
        '
        'txtOPAdjExer
        '
        Me.txtOPAdjExer.DataType = "decimal"
        Me.txtOPAdjExer.DecimalPoint = CType(6, Short)
        Me.txtOPAdjExer.FMergeMaxLength = 11
        Me.txtOPAdjExer.Location = New System.Drawing.Point(171, 67)
        Me.txtOPAdjExer.MaxLength = 20
        Me.txtOPAdjExer.Name = "txtOPAdjExer"
        Me.txtOPAdjExer.Size = New System.Drawing.Size(65, 20)
        Me.txtOPAdjExer.TabIndex = 4
        '
        'lblExercisePrice
        '
        Me.lblExercisePrice.AutoSize = True
        Me.lblExercisePrice.Location = New System.Drawing.Point(5, 67)
        Me.lblExercisePrice.Name = "lblExercisePrice"
        Me.lblExercisePrice.Size = New System.Drawing.Size(160, 13)
        Me.lblExercisePrice.TabIndex = 18
        Me.lblExercisePrice.Text = "Ratio for adjusting exercise price"
        '
        'dgvOPPrice
        '
        Me.dgvOPPrice.AllowUserToAddRows = False
        Me.dgvOPPrice.AllowUserToDeleteRows = False
        Me.dgvOPPrice.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvOPPrice.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvOPPrice.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvOPPrice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvOPPrice.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOPPrice.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvOPPrice.ColumnHeadersHeight = 30
        Me.dgvOPPrice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOPPrice.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgvOPPrice.EnableHeadersVisualStyles = False
        Me.dgvOPPrice.Location = New System.Drawing.Point(10, 229)
        Me.dgvOPPrice.MultiSelect = False
        Me.dgvOPPrice.Name = "dgvOPPrice"
        Me.dgvOPPrice.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOPPrice.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvOPPrice.RowHeadersWidth = 20
        Me.dgvOPPrice.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvOPPrice.Size = New System.Drawing.Size(695, 130)
        Me.dgvOPPrice.TabIndex = 10
        '
        'cboSub
        '
        Me.cboSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub.FormattingEnabled = True
        Me.cboSub.Location = New System.Drawing.Point(171, 20)
        Me.cboSub.Name = "cboSub"
        Me.cboSub.Size = New System.Drawing.Size(160, 21)
        Me.cboSub.TabIndex = 1
        '
        'lblOptionSub
        '
        Me.lblOptionSub.AutoSize = True
        Me.lblOptionSub.Location = New System.Drawing.Point(5, 20)
        Me.lblOptionSub.Name = "lblOptionSub"
        Me.lblOptionSub.Size = New System.Drawing.Size(132, 13)
        Me.lblOptionSub.TabIndex = 15
        Me.lblOptionSub.Text = "Sub Category of Securities"
        '
        'lblOpRatio
        '
        Me.lblOpRatio.AutoSize = True
        Me.lblOpRatio.Location = New System.Drawing.Point(5, 44)
        Me.lblOpRatio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblOpRatio.Name = "lblOpRatio"
        Me.lblOpRatio.Size = New System.Drawing.Size(83, 13)
        Me.lblOpRatio.TabIndex = 5
        Me.lblOpRatio.Text = "Conversion ratio"
        '
        'dgvOPBonus
        '
        Me.dgvOPBonus.AllowUserToAddRows = False
        Me.dgvOPBonus.AllowUserToDeleteRows = False
        Me.dgvOPBonus.AllowUserToResizeRows = False
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvOPBonus.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvOPBonus.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvOPBonus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvOPBonus.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOPBonus.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgvOPBonus.ColumnHeadersHeight = 30
        Me.dgvOPBonus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOPBonus.DefaultCellStyle = DataGridViewCellStyle23
        Me.dgvOPBonus.EnableHeadersVisualStyles = False
        Me.dgvOPBonus.Location = New System.Drawing.Point(10, 93)
        Me.dgvOPBonus.MultiSelect = False
        Me.dgvOPBonus.Name = "dgvOPBonus"
        Me.dgvOPBonus.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOPBonus.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvOPBonus.RowHeadersWidth = 20
        Me.dgvOPBonus.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvOPBonus.Size = New System.Drawing.Size(695, 130)
        Me.dgvOPBonus.TabIndex = 9
        '
        'txtOptionFrom
        '
        Me.txtOptionFrom.BackColor = System.Drawing.Color.White
        Me.txtOptionFrom.DataType = "integer"
        Me.txtOptionFrom.DecimalPoint = CType(0, Short)
        Me.txtOptionFrom.FMergeMaxLength = 8
        Me.txtOptionFrom.Location = New System.Drawing.Point(171, 44)
        Me.txtOptionFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOptionFrom.MaxLength = 20
        Me.txtOptionFrom.Name = "txtOptionFrom"
        Me.txtOptionFrom.Size = New System.Drawing.Size(65, 20)
        Me.txtOptionFrom.TabIndex = 2
        '
        'btnOptBonus
        '
        Me.btnOptBonus.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOptBonus.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOptBonus.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOptBonus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOptBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptBonus.ForeColor = System.Drawing.Color.White
        Me.btnOptBonus.Location = New System.Drawing.Point(556, 20)
        Me.btnOptBonus.Name = "btnOptBonus"
        Me.btnOptBonus.Size = New System.Drawing.Size(149, 23)
        Me.btnOptBonus.TabIndex = 7
        Me.btnOptBonus.Text = "Allocate Share Split"
        Me.btnOptBonus.UseVisualStyleBackColor = True
        '
        'txtOptionTo
        '
        Me.txtOptionTo.DataType = "integer"
        Me.txtOptionTo.DecimalPoint = CType(0, Short)
        Me.txtOptionTo.FMergeMaxLength = 8
        Me.txtOptionTo.Location = New System.Drawing.Point(342, 44)
        Me.txtOptionTo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOptionTo.MaxLength = 20
        Me.txtOptionTo.Name = "txtOptionTo"
        Me.txtOptionTo.Size = New System.Drawing.Size(65, 20)
        Me.txtOptionTo.TabIndex = 3
        '
        'Warrant
        '
        Me.Warrant.Controls.Add(Me.gboWarrant)
        Me.Warrant.Location = New System.Drawing.Point(4, 22)
        Me.Warrant.Name = "Warrant"
        Me.Warrant.Size = New System.Drawing.Size(810, 383)
        Me.Warrant.TabIndex = 4
        Me.Warrant.Text = "Warrant Ratio & Exercise Price"
        Me.Warrant.UseVisualStyleBackColor = True
        '
        'gboWarrant
        '
        Me.gboWarrant.Controls.Add(Me.wrpicbox)
        Me.gboWarrant.Controls.Add(Me.Label2)
        Me.gboWarrant.Controls.Add(Me.Label1)
        Me.gboWarrant.Controls.Add(Me.btnWRRecal)
        Me.gboWarrant.Controls.Add(Me.btnWRDisplay)
        Me.gboWarrant.Controls.Add(Me.cboWRSub)
        Me.gboWarrant.Controls.Add(Me.lblWRSub)
        Me.gboWarrant.Controls.Add(Me.txtERAdjust)
        Me.gboWarrant.Controls.Add(Me.lblWRAdjust)
        Me.gboWarrant.Controls.Add(Me.txtWRExerPrice)
        Me.gboWarrant.Controls.Add(Me.lblWRExerPrice)
        Me.gboWarrant.Controls.Add(Me.dgvWrExcerPrice)
        Me.gboWarrant.Controls.Add(Me.lblWarrantRatio)
        Me.gboWarrant.Controls.Add(Me.dgvWRBonus)
        Me.gboWarrant.Controls.Add(Me.txtWRFrom)
        Me.gboWarrant.Controls.Add(Me.btnWRAllocate)
        Me.gboWarrant.Controls.Add(Me.txtWarrant)
        Me.gboWarrant.Location = New System.Drawing.Point(5, 5)
        Me.gboWarrant.Name = "gboWarrant"
        Me.gboWarrant.Size = New System.Drawing.Size(746, 368)
        Me.gboWarrant.TabIndex = 16
        Me.gboWarrant.TabStop = False
        Me.gboWarrant.Text = "Share Split"
        '
        'wrpicbox
        '
        Me.wrpicbox.Image = CType(resources.GetObject("wrpicbox.Image"), System.Drawing.Image)
        Me.wrpicbox.Location = New System.Drawing.Point(711, 20)
        Me.wrpicbox.Name = "wrpicbox"
        Me.wrpicbox.Size = New System.Drawing.Size(30, 30)
        Me.wrpicbox.TabIndex = 31
        Me.wrpicbox.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(241, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Current Entitlement"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(412, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Revised Entitlement"
        '
        'btnWRRecal
        '
        Me.btnWRRecal.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnWRRecal.Enabled = False
        Me.btnWRRecal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnWRRecal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnWRRecal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWRRecal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWRRecal.ForeColor = System.Drawing.Color.White
        Me.btnWRRecal.Location = New System.Drawing.Point(463, 20)
        Me.btnWRRecal.Name = "btnWRRecal"
        Me.btnWRRecal.Size = New System.Drawing.Size(91, 23)
        Me.btnWRRecal.TabIndex = 6
        Me.btnWRRecal.Text = "Recalculate"
        Me.btnWRRecal.UseVisualStyleBackColor = True
        '
        'btnWRDisplay
        '
        Me.btnWRDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnWRDisplay.Enabled = False
        Me.btnWRDisplay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnWRDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnWRDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWRDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWRDisplay.ForeColor = System.Drawing.Color.White
        Me.btnWRDisplay.Location = New System.Drawing.Point(630, 49)
        Me.btnWRDisplay.Name = "btnWRDisplay"
        Me.btnWRDisplay.Size = New System.Drawing.Size(75, 23)
        Me.btnWRDisplay.TabIndex = 8
        Me.btnWRDisplay.Text = "Display"
        Me.btnWRDisplay.UseVisualStyleBackColor = True
        '
        'cboWRSub
        '
        Me.cboWRSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWRSub.FormattingEnabled = True
        Me.cboWRSub.Location = New System.Drawing.Point(171, 20)
        Me.cboWRSub.Name = "cboWRSub"
        Me.cboWRSub.Size = New System.Drawing.Size(121, 21)
        Me.cboWRSub.TabIndex = 1
        '
        'lblWRSub
        '
        Me.lblWRSub.AutoSize = True
        Me.lblWRSub.Location = New System.Drawing.Point(5, 20)
        Me.lblWRSub.Name = "lblWRSub"
        Me.lblWRSub.Size = New System.Drawing.Size(132, 13)
        Me.lblWRSub.TabIndex = 22
        Me.lblWRSub.Text = "Sub Category of Securities"
        '
        'txtERAdjust
        '
        Me.txtERAdjust.DataType = "decimal"
        Me.txtERAdjust.DecimalPoint = CType(6, Short)
        Me.txtERAdjust.FMergeMaxLength = 11
        Me.txtERAdjust.Location = New System.Drawing.Point(400, 67)
        Me.txtERAdjust.MaxLength = 20
        Me.txtERAdjust.Name = "txtERAdjust"
        Me.txtERAdjust.Size = New System.Drawing.Size(65, 20)
        Me.txtERAdjust.TabIndex = 5
        '
        'lblWRAdjust
        '
        Me.lblWRAdjust.AutoSize = True
        Me.lblWRAdjust.Location = New System.Drawing.Point(241, 67)
        Me.lblWRAdjust.Name = "lblWRAdjust"
        Me.lblWRAdjust.Size = New System.Drawing.Size(153, 13)
        Me.lblWRAdjust.TabIndex = 20
        Me.lblWRAdjust.Text = "Ratio for adjusting market price"
        '
        'txtWRExerPrice
        '
        Me.txtWRExerPrice.DataType = "decimal"
        Me.txtWRExerPrice.DecimalPoint = CType(6, Short)
        Me.txtWRExerPrice.FMergeMaxLength = 11
        Me.txtWRExerPrice.Location = New System.Drawing.Point(171, 67)
        Me.txtWRExerPrice.MaxLength = 20
        Me.txtWRExerPrice.Name = "txtWRExerPrice"
        Me.txtWRExerPrice.Size = New System.Drawing.Size(65, 20)
        Me.txtWRExerPrice.TabIndex = 4
        '
        'lblWRExerPrice
        '
        Me.lblWRExerPrice.AutoSize = True
        Me.lblWRExerPrice.Location = New System.Drawing.Point(5, 67)
        Me.lblWRExerPrice.Name = "lblWRExerPrice"
        Me.lblWRExerPrice.Size = New System.Drawing.Size(160, 13)
        Me.lblWRExerPrice.TabIndex = 18
        Me.lblWRExerPrice.Text = "Ratio for adjusting exercise price"
        '
        'dgvWrExcerPrice
        '
        Me.dgvWrExcerPrice.AllowUserToAddRows = False
        Me.dgvWrExcerPrice.AllowUserToDeleteRows = False
        Me.dgvWrExcerPrice.AllowUserToResizeRows = False
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvWrExcerPrice.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle25
        Me.dgvWrExcerPrice.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvWrExcerPrice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvWrExcerPrice.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWrExcerPrice.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.dgvWrExcerPrice.ColumnHeadersHeight = 30
        Me.dgvWrExcerPrice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWrExcerPrice.DefaultCellStyle = DataGridViewCellStyle27
        Me.dgvWrExcerPrice.EnableHeadersVisualStyles = False
        Me.dgvWrExcerPrice.Location = New System.Drawing.Point(10, 229)
        Me.dgvWrExcerPrice.MultiSelect = False
        Me.dgvWrExcerPrice.Name = "dgvWrExcerPrice"
        Me.dgvWrExcerPrice.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWrExcerPrice.RowHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.dgvWrExcerPrice.RowHeadersWidth = 20
        Me.dgvWrExcerPrice.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvWrExcerPrice.Size = New System.Drawing.Size(695, 130)
        Me.dgvWrExcerPrice.TabIndex = 10
        '
        'lblWarrantRatio
        '
        Me.lblWarrantRatio.AutoSize = True
        Me.lblWarrantRatio.Location = New System.Drawing.Point(5, 44)
        Me.lblWarrantRatio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWarrantRatio.Name = "lblWarrantRatio"
        Me.lblWarrantRatio.Size = New System.Drawing.Size(83, 13)
        Me.lblWarrantRatio.TabIndex = 5
        Me.lblWarrantRatio.Text = "Conversion ratio"
        '
        'dgvWRBonus
        '
        Me.dgvWRBonus.AllowUserToAddRows = False
        Me.dgvWRBonus.AllowUserToDeleteRows = False
        Me.dgvWRBonus.AllowUserToResizeRows = False
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvWRBonus.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle29
        Me.dgvWRBonus.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvWRBonus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvWRBonus.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWRBonus.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.dgvWRBonus.ColumnHeadersHeight = 30
        Me.dgvWRBonus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWRBonus.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgvWRBonus.EnableHeadersVisualStyles = False
        Me.dgvWRBonus.Location = New System.Drawing.Point(10, 93)
        Me.dgvWRBonus.MultiSelect = False
        Me.dgvWRBonus.Name = "dgvWRBonus"
        Me.dgvWRBonus.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWRBonus.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.dgvWRBonus.RowHeadersWidth = 20
        Me.dgvWRBonus.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvWRBonus.Size = New System.Drawing.Size(695, 130)
        Me.dgvWRBonus.TabIndex = 9
        '
        'txtWRFrom
        '
        Me.txtWRFrom.BackColor = System.Drawing.Color.White
        Me.txtWRFrom.DataType = "integer"
        Me.txtWRFrom.DecimalPoint = CType(0, Short)
        Me.txtWRFrom.FMergeMaxLength = 8
        Me.txtWRFrom.Location = New System.Drawing.Point(171, 44)
        Me.txtWRFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.txtWRFrom.MaxLength = 20
        Me.txtWRFrom.Name = "txtWRFrom"
        Me.txtWRFrom.Size = New System.Drawing.Size(65, 20)
        Me.txtWRFrom.TabIndex = 2
        '
        'btnWRAllocate
        '
        Me.btnWRAllocate.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnWRAllocate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnWRAllocate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnWRAllocate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWRAllocate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWRAllocate.ForeColor = System.Drawing.Color.White
        Me.btnWRAllocate.Location = New System.Drawing.Point(556, 20)
        Me.btnWRAllocate.Name = "btnWRAllocate"
        Me.btnWRAllocate.Size = New System.Drawing.Size(149, 23)
        Me.btnWRAllocate.TabIndex = 7
        Me.btnWRAllocate.Text = "Allocate Share Split"
        Me.btnWRAllocate.UseVisualStyleBackColor = True
        '
        'txtWarrant
        '
        Me.txtWarrant.DataType = "integer"
        Me.txtWarrant.DecimalPoint = CType(0, Short)
        Me.txtWarrant.FMergeMaxLength = 8
        Me.txtWarrant.Location = New System.Drawing.Point(342, 44)
        Me.txtWarrant.Margin = New System.Windows.Forms.Padding(2)
        Me.txtWarrant.MaxLength = 20
        Me.txtWarrant.Name = "txtWarrant"
        Me.txtWarrant.Size = New System.Drawing.Size(65, 20)
        Me.txtWarrant.TabIndex = 3
        '
        'ToolTipSplit
        '
        Me.ToolTipSplit.AutoPopDelay = 70000
        Me.ToolTipSplit.InitialDelay = 500
        Me.ToolTipSplit.ReshowDelay = 100
        Me.ToolTipSplit.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipSplit.ToolTipTitle = "Share Split Entry"
        '
        'frmShareSplit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(844, 548)
        Me.Controls.Add(Me.tbcShareSplit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmShareSplit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Share Split Entry"
        Me.tbcShareSplit.ResumeLayout(False)
        Me.Browse.ResumeLayout(False)
        CType(Me.dgvSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Detail.ResumeLayout(False)
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.tbcDetail.ResumeLayout(False)
        Me.tbcOrdinary.ResumeLayout(False)
        Me.gboSplit.ResumeLayout(False)
        Me.gboSplit.PerformLayout()
        CType(Me.OrdPicbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvShareSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Preference.ResumeLayout(False)
        Me.gboPrefBonus.ResumeLayout(False)
        Me.gboPrefBonus.PerformLayout()
        CType(Me.Prefpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LoanStock.ResumeLayout(False)
        Me.gboLSBonus.ResumeLayout(False)
        Me.gboLSBonus.PerformLayout()
        CType(Me.LSpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Options.ResumeLayout(False)
        Me.gboOpBonus.ResumeLayout(False)
        Me.gboOpBonus.PerformLayout()
        CType(Me.OPpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOPPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOPBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Warrant.ResumeLayout(False)
        Me.gboWarrant.ResumeLayout(False)
        Me.gboWarrant.PerformLayout()
        CType(Me.wrpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWrExcerPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWRBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
