<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContigentlyShare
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tbcConShare = New System.Windows.Forms.TabControl
        Me.tbcSum = New System.Windows.Forms.TabPage
        Me.btnClose = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnNew = New LorviRix.TSi_Button
        Me.dgvConShare = New LorviRix.TSi_DataGridView
        Me.tbcDetail = New System.Windows.Forms.TabPage
        Me.btnCancel = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpExpiry = New LorviRix.TSi_DateTimePicker
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.cbo_sub = New LorviRix.TSi_ComboBox
        Me.txtNoofCont = New LorviRix.TSi_TextBox
        Me.TxtType = New LorviRix.TSi_TextBox
        Me.txtMain = New LorviRix.TSi_TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbcConShare.SuspendLayout()
        Me.tbcSum.SuspendLayout()
        CType(Me.dgvConShare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcDetail.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcConShare
        '
        Me.tbcConShare.Controls.Add(Me.tbcSum)
        Me.tbcConShare.Controls.Add(Me.tbcDetail)
        Me.tbcConShare.Location = New System.Drawing.Point(5, 5)
        Me.tbcConShare.Name = "tbcConShare"
        Me.tbcConShare.SelectedIndex = 0
        Me.tbcConShare.Size = New System.Drawing.Size(574, 319)
        Me.tbcConShare.TabIndex = 0
        '
        'tbcSum
        '
        Me.tbcSum.Controls.Add(Me.btnClose)
        Me.tbcSum.Controls.Add(Me.btnDelete)
        Me.tbcSum.Controls.Add(Me.btnNew)
        Me.tbcSum.Controls.Add(Me.dgvConShare)
        Me.tbcSum.Location = New System.Drawing.Point(4, 22)
        Me.tbcSum.Name = "tbcSum"
        Me.tbcSum.Padding = New System.Windows.Forms.Padding(3)
        Me.tbcSum.Size = New System.Drawing.Size(566, 293)
        Me.tbcSum.TabIndex = 0
        Me.tbcSum.Text = "Summary"
        Me.tbcSum.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(173, 259)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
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
        Me.btnDelete.Location = New System.Drawing.Point(92, 259)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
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
        Me.btnNew.Location = New System.Drawing.Point(11, 259)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'dgvConShare
        '
        Me.dgvConShare.AllowUserToAddRows = False
        Me.dgvConShare.AllowUserToDeleteRows = False
        Me.dgvConShare.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvConShare.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvConShare.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvConShare.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvConShare.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConShare.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvConShare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvConShare.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvConShare.EnableHeadersVisualStyles = False
        Me.dgvConShare.Location = New System.Drawing.Point(11, 17)
        Me.dgvConShare.MultiSelect = False
        Me.dgvConShare.Name = "dgvConShare"
        Me.dgvConShare.ReadOnly = True
        Me.dgvConShare.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConShare.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvConShare.RowTemplate.Height = 28
        Me.dgvConShare.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConShare.Size = New System.Drawing.Size(545, 236)
        Me.dgvConShare.TabIndex = 0
        '
        'tbcDetail
        '
        Me.tbcDetail.Controls.Add(Me.btnCancel)
        Me.tbcDetail.Controls.Add(Me.btnSave)
        Me.tbcDetail.Controls.Add(Me.GroupBox1)
        Me.tbcDetail.Location = New System.Drawing.Point(4, 22)
        Me.tbcDetail.Name = "tbcDetail"
        Me.tbcDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tbcDetail.Size = New System.Drawing.Size(566, 293)
        Me.tbcDetail.TabIndex = 1
        Me.tbcDetail.Text = "Contigently Issuable Ordinary Share Entry"
        Me.tbcDetail.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(317, 239)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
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
        Me.btnSave.Location = New System.Drawing.Point(141, 239)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpExpiry)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.cbo_sub)
        Me.GroupBox1.Controls.Add(Me.txtNoofCont)
        Me.GroupBox1.Controls.Add(Me.TxtType)
        Me.GroupBox1.Controls.Add(Me.txtMain)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(533, 207)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Entry"
        '
        'dtpExpiry
        '
        Me.dtpExpiry.CustomFormat = "dd MMM yyyy"
        Me.dtpExpiry.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiry.Location = New System.Drawing.Point(263, 162)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.Size = New System.Drawing.Size(128, 20)
        Me.dtpExpiry.TabIndex = 3
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(263, 109)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(128, 20)
        Me.dtpDate.TabIndex = 1
        '
        'cbo_sub
        '
        Me.cbo_sub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_sub.Enabled = False
        Me.cbo_sub.FormattingEnabled = True
        Me.cbo_sub.Location = New System.Drawing.Point(263, 56)
        Me.cbo_sub.Name = "cbo_sub"
        Me.cbo_sub.Size = New System.Drawing.Size(128, 21)
        Me.cbo_sub.TabIndex = 2
        '
        'txtNoofCont
        '
        Me.txtNoofCont.DataType = "Integer"
        Me.txtNoofCont.DecimalPoint = CType(0, Short)
        Me.txtNoofCont.FMergeMaxLength = 13
        Me.txtNoofCont.Location = New System.Drawing.Point(263, 136)
        Me.txtNoofCont.MaxLength = 20
        Me.txtNoofCont.Name = "txtNoofCont"
        Me.txtNoofCont.Size = New System.Drawing.Size(128, 20)
        Me.txtNoofCont.TabIndex = 2
        '
        'TxtType
        '
        Me.TxtType.DataType = Nothing
        Me.TxtType.DecimalPoint = CType(0, Short)
        Me.TxtType.Enabled = False
        Me.TxtType.FMergeMaxLength = 10
        Me.TxtType.Location = New System.Drawing.Point(263, 83)
        Me.TxtType.Name = "TxtType"
        Me.TxtType.Size = New System.Drawing.Size(176, 20)
        Me.TxtType.TabIndex = 3
        Me.TxtType.Text = "Contigently Issuable Ordinary Share"
        '
        'txtMain
        '
        Me.txtMain.DataType = Nothing
        Me.txtMain.DecimalPoint = CType(0, Short)
        Me.txtMain.Enabled = False
        Me.txtMain.FMergeMaxLength = 10
        Me.txtMain.Location = New System.Drawing.Point(263, 30)
        Me.txtMain.Name = "txtMain"
        Me.txtMain.Size = New System.Drawing.Size(128, 20)
        Me.txtMain.TabIndex = 1
        Me.txtMain.Text = "Ordinary Share"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 162)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Date of Expiry"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(190, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Number of Contingently Issuable Share"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(42, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Date of Contigent Share"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Type of Share Issue"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Sub Categories of Securities"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Main Category "
        '
        'ContigentlyShare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(580, 326)
        Me.Controls.Add(Me.tbcConShare)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ContigentlyShare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contigently Issuable Ordinary Share"
        Me.tbcConShare.ResumeLayout(False)
        Me.tbcSum.ResumeLayout(False)
        CType(Me.dgvConShare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcDetail.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcConShare As System.Windows.Forms.TabControl
    Friend WithEvents tbcSum As System.Windows.Forms.TabPage
    Friend WithEvents tbcDetail As System.Windows.Forms.TabPage
    Friend WithEvents dgvConShare As LorviRix.TSi_DataGridView
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMain As LorviRix.TSi_TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtType As LorviRix.TSi_TextBox
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents txtNoofCont As LorviRix.TSi_TextBox
    Friend WithEvents cbo_sub As LorviRix.TSi_ComboBox
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
End Class
