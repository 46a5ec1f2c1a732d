<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuarterAndMonth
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdCancel = New LorviRix.TSi_Button()
        Me.gboMonthDetail = New System.Windows.Forms.GroupBox()
        Me.dgMonths = New LorviRix.TSi_DataGridView()
        Me.colNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMonth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gboQuarterDetail = New System.Windows.Forms.GroupBox()
        Me.cboReportDate = New LorviRix.TSi_DateTimePicker()
        Me.cboEndDate = New LorviRix.TSi_DateTimePicker()
        Me.cboStartDate = New LorviRix.TSi_DateTimePicker()
        Me.cboDesc = New LorviRix.TSi_ComboBox()
        Me.txtFiscalYear = New System.Windows.Forms.TextBox()
        Me.lblDes = New System.Windows.Forms.Label()
        Me.lblFiscalYear = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.gboQuarter = New System.Windows.Forms.GroupBox()
        Me.dgvQuarter = New LorviRix.TSi_DataGridView()
        Me.btnAdd = New LorviRix.TSi_Button()
        Me.btnDelete = New LorviRix.TSi_Button()
        Me.gboMonth = New System.Windows.Forms.GroupBox()
        Me.dgvMonth = New LorviRix.TSi_DataGridView()
        Me.btnNew = New LorviRix.TSi_Button()
        Me.gboMain = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New LorviRix.TSi_Button()
        Me.gboFiscalDetail = New System.Windows.Forms.GroupBox()
        Me.lblTR = New System.Windows.Forms.Label()
        Me.lblRD = New System.Windows.Forms.Label()
        Me.lblED = New System.Windows.Forms.Label()
        Me.lblSD = New System.Windows.Forms.Label()
        Me.lblTaxRate = New System.Windows.Forms.Label()
        Me.lblFiscalReportDate = New System.Windows.Forms.Label()
        Me.lblFiscalEndDate = New System.Windows.Forms.Label()
        Me.lblFiscalStart = New System.Windows.Forms.Label()
        Me.gboMonthDetail.SuspendLayout()
        CType(Me.dgMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboQuarterDetail.SuspendLayout()
        Me.gboQuarter.SuspendLayout()
        CType(Me.dgvQuarter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboMonth.SuspendLayout()
        CType(Me.dgvMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboMain.SuspendLayout()
        Me.gboFiscalDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.cmdCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.cmdCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.White
        Me.cmdCancel.Location = New System.Drawing.Point(370, 458)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 21)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'gboMonthDetail
        '
        Me.gboMonthDetail.BackColor = System.Drawing.SystemColors.Control
        Me.gboMonthDetail.Controls.Add(Me.dgMonths)
        Me.gboMonthDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboMonthDetail.Location = New System.Drawing.Point(13, 418)
        Me.gboMonthDetail.Margin = New System.Windows.Forms.Padding(2)
        Me.gboMonthDetail.Name = "gboMonthDetail"
        Me.gboMonthDetail.Padding = New System.Windows.Forms.Padding(2)
        Me.gboMonthDetail.Size = New System.Drawing.Size(201, 37)
        Me.gboMonthDetail.TabIndex = 30
        Me.gboMonthDetail.TabStop = False
        Me.gboMonthDetail.Text = "Month Details"
        Me.gboMonthDetail.Visible = False
        '
        'dgMonths
        '
        Me.dgMonths.AllowUserToAddRows = False
        Me.dgMonths.AllowUserToDeleteRows = False
        Me.dgMonths.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgMonths.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgMonths.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgMonths.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgMonths.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMonths.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgMonths.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMonths.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNumber, Me.colMonth, Me.colStartDate, Me.colEndDate})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMonths.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgMonths.EnableHeadersVisualStyles = False
        Me.dgMonths.Location = New System.Drawing.Point(4, 17)
        Me.dgMonths.Margin = New System.Windows.Forms.Padding(2)
        Me.dgMonths.MultiSelect = False
        Me.dgMonths.Name = "dgMonths"
        Me.dgMonths.ReadOnly = True
        Me.dgMonths.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMonths.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgMonths.RowHeadersVisible = False
        Me.dgMonths.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgMonths.RowTemplate.Height = 28
        Me.dgMonths.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMonths.Size = New System.Drawing.Size(188, 73)
        Me.dgMonths.TabIndex = 0
        '
        'colNumber
        '
        Me.colNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colNumber.HeaderText = "No"
        Me.colNumber.Name = "colNumber"
        Me.colNumber.ReadOnly = True
        Me.colNumber.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNumber.Width = 30
        '
        'colMonth
        '
        Me.colMonth.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colMonth.HeaderText = "Month"
        Me.colMonth.Name = "colMonth"
        Me.colMonth.ReadOnly = True
        Me.colMonth.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colMonth.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMonth.Width = 70
        '
        'colStartDate
        '
        Me.colStartDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colStartDate.HeaderText = "Start Date"
        Me.colStartDate.Name = "colStartDate"
        Me.colStartDate.ReadOnly = True
        Me.colStartDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colStartDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEndDate
        '
        Me.colEndDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colEndDate.HeaderText = "End Date"
        Me.colEndDate.Name = "colEndDate"
        Me.colEndDate.ReadOnly = True
        Me.colEndDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colEndDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gboQuarterDetail
        '
        Me.gboQuarterDetail.BackColor = System.Drawing.Color.Transparent
        Me.gboQuarterDetail.Controls.Add(Me.cboReportDate)
        Me.gboQuarterDetail.Controls.Add(Me.cboEndDate)
        Me.gboQuarterDetail.Controls.Add(Me.cboStartDate)
        Me.gboQuarterDetail.Controls.Add(Me.cboDesc)
        Me.gboQuarterDetail.Controls.Add(Me.txtFiscalYear)
        Me.gboQuarterDetail.Controls.Add(Me.lblDes)
        Me.gboQuarterDetail.Controls.Add(Me.lblFiscalYear)
        Me.gboQuarterDetail.Controls.Add(Me.lblStartDate)
        Me.gboQuarterDetail.Controls.Add(Me.Label2)
        Me.gboQuarterDetail.Controls.Add(Me.lblEndDate)
        Me.gboQuarterDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboQuarterDetail.Location = New System.Drawing.Point(16, 18)
        Me.gboQuarterDetail.Margin = New System.Windows.Forms.Padding(2)
        Me.gboQuarterDetail.Name = "gboQuarterDetail"
        Me.gboQuarterDetail.Padding = New System.Windows.Forms.Padding(2)
        Me.gboQuarterDetail.Size = New System.Drawing.Size(231, 146)
        Me.gboQuarterDetail.TabIndex = 29
        Me.gboQuarterDetail.TabStop = False
        Me.gboQuarterDetail.Text = "Quarter Details"
        '
        'cboReportDate
        '
        Me.cboReportDate.CustomFormat = "dd MMM yyyy"
        Me.cboReportDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReportDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cboReportDate.Location = New System.Drawing.Point(94, 115)
        Me.cboReportDate.Name = "cboReportDate"
        Me.cboReportDate.Size = New System.Drawing.Size(128, 20)
        Me.cboReportDate.TabIndex = 5
        '
        'cboEndDate
        '
        Me.cboEndDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndDate.CustomFormat = "dd MMM yyyy"
        Me.cboEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cboEndDate.Location = New System.Drawing.Point(94, 92)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(128, 20)
        Me.cboEndDate.TabIndex = 4
        '
        'cboStartDate
        '
        Me.cboStartDate.CustomFormat = "dd MMM yyyy"
        Me.cboStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cboStartDate.Location = New System.Drawing.Point(94, 69)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(128, 20)
        Me.cboStartDate.TabIndex = 3
        '
        'cboDesc
        '
        Me.cboDesc.BackColor = System.Drawing.SystemColors.Window
        Me.cboDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboDesc.Enabled = False
        Me.cboDesc.FormattingEnabled = True
        Me.cboDesc.Items.AddRange(New Object() {"Please Select One", "Quarter 1", "Quarter 2", "Quarter 3", "Quarter 4", "Quarter 5", "Quarter 6", "Quarter 7"})
        Me.cboDesc.Location = New System.Drawing.Point(94, 45)
        Me.cboDesc.Name = "cboDesc"
        Me.cboDesc.Size = New System.Drawing.Size(100, 21)
        Me.cboDesc.TabIndex = 2
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiscalYear.Enabled = False
        Me.txtFiscalYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiscalYear.Location = New System.Drawing.Point(94, 22)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.ReadOnly = True
        Me.txtFiscalYear.Size = New System.Drawing.Size(73, 20)
        Me.txtFiscalYear.TabIndex = 1
        '
        'lblDes
        '
        Me.lblDes.AutoSize = True
        Me.lblDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes.Location = New System.Drawing.Point(14, 45)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(42, 13)
        Me.lblDes.TabIndex = 20
        Me.lblDes.Text = "Quarter"
        '
        'lblFiscalYear
        '
        Me.lblFiscalYear.AutoSize = True
        Me.lblFiscalYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiscalYear.Location = New System.Drawing.Point(14, 22)
        Me.lblFiscalYear.Name = "lblFiscalYear"
        Me.lblFiscalYear.Size = New System.Drawing.Size(74, 13)
        Me.lblFiscalYear.TabIndex = 16
        Me.lblFiscalYear.Text = "Financial Year"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(14, 69)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartDate.TabIndex = 17
        Me.lblStartDate.Text = "Start Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Report Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(14, 92)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 18
        Me.lblEndDate.Text = "End Date"
        '
        'gboQuarter
        '
        Me.gboQuarter.BackColor = System.Drawing.Color.Transparent
        Me.gboQuarter.Controls.Add(Me.dgvQuarter)
        Me.gboQuarter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboQuarter.Location = New System.Drawing.Point(264, 18)
        Me.gboQuarter.Margin = New System.Windows.Forms.Padding(2)
        Me.gboQuarter.Name = "gboQuarter"
        Me.gboQuarter.Padding = New System.Windows.Forms.Padding(2)
        Me.gboQuarter.Size = New System.Drawing.Size(431, 187)
        Me.gboQuarter.TabIndex = 31
        Me.gboQuarter.TabStop = False
        Me.gboQuarter.Text = "Quarters"
        '
        'dgvQuarter
        '
        Me.dgvQuarter.AllowUserToAddRows = False
        Me.dgvQuarter.AllowUserToDeleteRows = False
        Me.dgvQuarter.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvQuarter.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvQuarter.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvQuarter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvQuarter.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvQuarter.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvQuarter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvQuarter.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvQuarter.EnableHeadersVisualStyles = False
        Me.dgvQuarter.Location = New System.Drawing.Point(13, 17)
        Me.dgvQuarter.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvQuarter.MultiSelect = False
        Me.dgvQuarter.Name = "dgvQuarter"
        Me.dgvQuarter.ReadOnly = True
        Me.dgvQuarter.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvQuarter.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvQuarter.RowHeadersVisible = False
        Me.dgvQuarter.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvQuarter.RowTemplate.Height = 28
        Me.dgvQuarter.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvQuarter.Size = New System.Drawing.Size(408, 164)
        Me.dgvQuarter.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(116, 169)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 23)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "Save Quarter"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(264, 210)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'gboMonth
        '
        Me.gboMonth.BackColor = System.Drawing.Color.Transparent
        Me.gboMonth.Controls.Add(Me.dgvMonth)
        Me.gboMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboMonth.Location = New System.Drawing.Point(268, 238)
        Me.gboMonth.Margin = New System.Windows.Forms.Padding(2)
        Me.gboMonth.Name = "gboMonth"
        Me.gboMonth.Padding = New System.Windows.Forms.Padding(2)
        Me.gboMonth.Size = New System.Drawing.Size(431, 204)
        Me.gboMonth.TabIndex = 32
        Me.gboMonth.TabStop = False
        Me.gboMonth.Text = "Months"
        '
        'dgvMonth
        '
        Me.dgvMonth.AllowUserToAddRows = False
        Me.dgvMonth.AllowUserToDeleteRows = False
        Me.dgvMonth.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvMonth.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvMonth.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMonth.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMonth.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvMonth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMonth.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvMonth.EnableHeadersVisualStyles = False
        Me.dgvMonth.Location = New System.Drawing.Point(13, 17)
        Me.dgvMonth.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvMonth.MultiSelect = False
        Me.dgvMonth.Name = "dgvMonth"
        Me.dgvMonth.ReadOnly = True
        Me.dgvMonth.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMonth.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvMonth.RowHeadersVisible = False
        Me.dgvMonth.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMonth.RowTemplate.Height = 28
        Me.dgvMonth.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMonth.Size = New System.Drawing.Size(408, 178)
        Me.dgvMonth.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(16, 169)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(94, 23)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "New Quarter"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'gboMain
        '
        Me.gboMain.Controls.Add(Me.cmdSave)
        Me.gboMain.Controls.Add(Me.gboFiscalDetail)
        Me.gboMain.Controls.Add(Me.gboQuarterDetail)
        Me.gboMain.Controls.Add(Me.gboMonth)
        Me.gboMain.Controls.Add(Me.btnNew)
        Me.gboMain.Controls.Add(Me.btnDelete)
        Me.gboMain.Controls.Add(Me.btnAdd)
        Me.gboMain.Controls.Add(Me.gboQuarter)
        Me.gboMain.Controls.Add(Me.gboMonthDetail)
        Me.gboMain.Controls.Add(Me.cmdCancel)
        Me.gboMain.Location = New System.Drawing.Point(5, 5)
        Me.gboMain.Name = "gboMain"
        Me.gboMain.Size = New System.Drawing.Size(711, 488)
        Me.gboMain.TabIndex = 40
        Me.gboMain.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.cmdSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.cmdSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.White
        Me.cmdSave.Location = New System.Drawing.Point(218, 458)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(105, 21)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "&Save && Back"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'gboFiscalDetail
        '
        Me.gboFiscalDetail.Controls.Add(Me.lblTR)
        Me.gboFiscalDetail.Controls.Add(Me.lblRD)
        Me.gboFiscalDetail.Controls.Add(Me.lblED)
        Me.gboFiscalDetail.Controls.Add(Me.lblSD)
        Me.gboFiscalDetail.Controls.Add(Me.lblTaxRate)
        Me.gboFiscalDetail.Controls.Add(Me.lblFiscalReportDate)
        Me.gboFiscalDetail.Controls.Add(Me.lblFiscalEndDate)
        Me.gboFiscalDetail.Controls.Add(Me.lblFiscalStart)
        Me.gboFiscalDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboFiscalDetail.Location = New System.Drawing.Point(16, 238)
        Me.gboFiscalDetail.Name = "gboFiscalDetail"
        Me.gboFiscalDetail.Size = New System.Drawing.Size(231, 137)
        Me.gboFiscalDetail.TabIndex = 40
        Me.gboFiscalDetail.TabStop = False
        Me.gboFiscalDetail.Text = "Financial Year Detail"
        '
        'lblTR
        '
        Me.lblTR.AutoSize = True
        Me.lblTR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTR.Location = New System.Drawing.Point(91, 106)
        Me.lblTR.Name = "lblTR"
        Me.lblTR.Size = New System.Drawing.Size(22, 13)
        Me.lblTR.TabIndex = 7
        Me.lblTR.Text = "TR"
        '
        'lblRD
        '
        Me.lblRD.AutoSize = True
        Me.lblRD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRD.Location = New System.Drawing.Point(91, 81)
        Me.lblRD.Name = "lblRD"
        Me.lblRD.Size = New System.Drawing.Size(23, 13)
        Me.lblRD.TabIndex = 6
        Me.lblRD.Text = "RD"
        '
        'lblED
        '
        Me.lblED.AutoSize = True
        Me.lblED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblED.Location = New System.Drawing.Point(91, 56)
        Me.lblED.Name = "lblED"
        Me.lblED.Size = New System.Drawing.Size(22, 13)
        Me.lblED.TabIndex = 5
        Me.lblED.Text = "ED"
        '
        'lblSD
        '
        Me.lblSD.AutoSize = True
        Me.lblSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSD.Location = New System.Drawing.Point(91, 30)
        Me.lblSD.Name = "lblSD"
        Me.lblSD.Size = New System.Drawing.Size(22, 13)
        Me.lblSD.TabIndex = 4
        Me.lblSD.Text = "SD"
        '
        'lblTaxRate
        '
        Me.lblTaxRate.AutoSize = True
        Me.lblTaxRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxRate.Location = New System.Drawing.Point(14, 106)
        Me.lblTaxRate.Name = "lblTaxRate"
        Me.lblTaxRate.Size = New System.Drawing.Size(51, 13)
        Me.lblTaxRate.TabIndex = 3
        Me.lblTaxRate.Text = "Tax Rate"
        '
        'lblFiscalReportDate
        '
        Me.lblFiscalReportDate.AutoSize = True
        Me.lblFiscalReportDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiscalReportDate.Location = New System.Drawing.Point(14, 81)
        Me.lblFiscalReportDate.Name = "lblFiscalReportDate"
        Me.lblFiscalReportDate.Size = New System.Drawing.Size(65, 13)
        Me.lblFiscalReportDate.TabIndex = 2
        Me.lblFiscalReportDate.Text = "Report Date"
        '
        'lblFiscalEndDate
        '
        Me.lblFiscalEndDate.AutoSize = True
        Me.lblFiscalEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiscalEndDate.Location = New System.Drawing.Point(14, 56)
        Me.lblFiscalEndDate.Name = "lblFiscalEndDate"
        Me.lblFiscalEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblFiscalEndDate.TabIndex = 1
        Me.lblFiscalEndDate.Text = "End Date"
        '
        'lblFiscalStart
        '
        Me.lblFiscalStart.AutoSize = True
        Me.lblFiscalStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiscalStart.Location = New System.Drawing.Point(14, 30)
        Me.lblFiscalStart.Name = "lblFiscalStart"
        Me.lblFiscalStart.Size = New System.Drawing.Size(55, 13)
        Me.lblFiscalStart.TabIndex = 0
        Me.lblFiscalStart.Text = "Start Date"
        '
        'frmQuarterAndMonth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(722, 498)
        Me.ControlBox = False
        Me.Controls.Add(Me.gboMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmQuarterAndMonth"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quarter and Month Setup"
        Me.gboMonthDetail.ResumeLayout(False)
        CType(Me.dgMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboQuarterDetail.ResumeLayout(False)
        Me.gboQuarterDetail.PerformLayout()
        Me.gboQuarter.ResumeLayout(False)
        CType(Me.dgvQuarter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboMonth.ResumeLayout(False)
        CType(Me.dgvMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboMain.ResumeLayout(False)
        Me.gboFiscalDetail.ResumeLayout(False)
        Me.gboFiscalDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As LorviRix.TSi_Button
    Friend WithEvents gboMonthDetail As System.Windows.Forms.GroupBox
    Friend WithEvents dgMonths As LorviRix.TSi_DataGridView
    Friend WithEvents colNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMonth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEndDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gboQuarterDetail As System.Windows.Forms.GroupBox
    Friend WithEvents cboDesc As LorviRix.TSi_ComboBox
    Friend WithEvents txtFiscalYear As System.Windows.Forms.TextBox
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents lblFiscalYear As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents gboQuarter As System.Windows.Forms.GroupBox
    Friend WithEvents dgvQuarter As LorviRix.TSi_DataGridView
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents gboMonth As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMonth As LorviRix.TSi_DataGridView
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents gboMain As System.Windows.Forms.GroupBox
    Friend WithEvents gboFiscalDetail As System.Windows.Forms.GroupBox
    Friend WithEvents lblTaxRate As System.Windows.Forms.Label
    Friend WithEvents lblFiscalReportDate As System.Windows.Forms.Label
    Friend WithEvents lblFiscalEndDate As System.Windows.Forms.Label
    Friend WithEvents lblFiscalStart As System.Windows.Forms.Label
    Friend WithEvents lblTR As System.Windows.Forms.Label
    Friend WithEvents lblRD As System.Windows.Forms.Label
    Friend WithEvents lblED As System.Windows.Forms.Label
    Friend WithEvents lblSD As System.Windows.Forms.Label
    Friend WithEvents cboStartDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents cboReportDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents cboEndDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents cmdSave As LorviRix.TSi_Button
End Class
