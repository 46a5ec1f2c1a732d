<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class subCategoryFrm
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
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.txtSub = New LorviRix.TSi_TextboxWithNo_
        Me.txtDescription = New LorviRix.TSi_TextBox
        Me.cboMain = New LorviRix.TSi_ComboBox
        Me.lblMain = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.tbcSub = New System.Windows.Forms.TabControl
        Me.tbcSubB = New System.Windows.Forms.TabPage
        Me.dgvSub = New LorviRix.TSi_DataGridView
        Me.btnClose = New LorviRix.TSi_Button
        Me.btnNew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.tbcSubD = New System.Windows.Forms.TabPage
        Me.btnCancel = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.gboData.SuspendLayout()
        Me.tbcSub.SuspendLayout()
        Me.tbcSubB.SuspendLayout()
        CType(Me.dgvSub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcSubD.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.txtSub)
        Me.gboData.Controls.Add(Me.txtDescription)
        Me.gboData.Controls.Add(Me.cboMain)
        Me.gboData.Controls.Add(Me.lblMain)
        Me.gboData.Controls.Add(Me.lblSub)
        Me.gboData.Controls.Add(Me.lblDescription)
        Me.gboData.Location = New System.Drawing.Point(25, 62)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(431, 165)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        Me.gboData.Text = "Data Entry"
        '
        'txtSub
        '
        Me.txtSub.DataType = "string"
        Me.txtSub.DecimalPoint = CType(0, Short)
        Me.txtSub.Location = New System.Drawing.Point(195, 57)
        Me.txtSub.MaxLength = 15
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(200, 20)
        Me.txtSub.TabIndex = 2
        '
        'txtDescription
        '
        Me.txtDescription.DataType = "string"
        Me.txtDescription.DecimalPoint = CType(0, Short)
        Me.txtDescription.FMergeMaxLength = 200
        Me.txtDescription.Location = New System.Drawing.Point(195, 82)
        Me.txtDescription.MaxLength = 300
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(200, 69)
        Me.txtDescription.TabIndex = 3
        '
        'cboMain
        '
        Me.cboMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMain.FormattingEnabled = True
        Me.cboMain.Location = New System.Drawing.Point(195, 29)
        Me.cboMain.Name = "cboMain"
        Me.cboMain.Size = New System.Drawing.Size(200, 21)
        Me.cboMain.TabIndex = 1
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Location = New System.Drawing.Point(17, 29)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(143, 13)
        Me.lblMain.TabIndex = 32
        Me.lblMain.Text = "Main categories of Securities"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(17, 56)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(137, 13)
        Me.lblSub.TabIndex = 1
        Me.lblSub.Text = "Sub categories of securities"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(17, 82)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(60, 13)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        '
        'tbcSub
        '
        Me.tbcSub.Controls.Add(Me.tbcSubB)
        Me.tbcSub.Controls.Add(Me.tbcSubD)
        Me.tbcSub.Location = New System.Drawing.Point(5, 5)
        Me.tbcSub.Name = "tbcSub"
        Me.tbcSub.SelectedIndex = 0
        Me.tbcSub.Size = New System.Drawing.Size(488, 365)
        Me.tbcSub.TabIndex = 34
        '
        'tbcSubB
        '
        Me.tbcSubB.Controls.Add(Me.dgvSub)
        Me.tbcSubB.Controls.Add(Me.btnClose)
        Me.tbcSubB.Controls.Add(Me.btnNew)
        Me.tbcSubB.Controls.Add(Me.btnDelete)
        Me.tbcSubB.Location = New System.Drawing.Point(4, 22)
        Me.tbcSubB.Name = "tbcSubB"
        Me.tbcSubB.Padding = New System.Windows.Forms.Padding(3)
        Me.tbcSubB.Size = New System.Drawing.Size(480, 339)
        Me.tbcSubB.TabIndex = 0
        Me.tbcSubB.Text = "Summary"
        Me.tbcSubB.UseVisualStyleBackColor = True
        '
        'dgvSub
        '
        Me.dgvSub.AllowUserToAddRows = False
        Me.dgvSub.AllowUserToDeleteRows = False
        Me.dgvSub.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvSub.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvSub.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvSub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSub.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSub.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvSub.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSub.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgvSub.EnableHeadersVisualStyles = False
        Me.dgvSub.Location = New System.Drawing.Point(6, 15)
        Me.dgvSub.MultiSelect = False
        Me.dgvSub.Name = "dgvSub"
        Me.dgvSub.ReadOnly = True
        Me.dgvSub.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSub.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvSub.RowTemplate.Height = 28
        Me.dgvSub.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSub.Size = New System.Drawing.Size(468, 284)
        Me.dgvSub.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(168, 305)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(6, 305)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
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
        Me.btnDelete.Location = New System.Drawing.Point(87, 305)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'tbcSubD
        '
        Me.tbcSubD.Controls.Add(Me.btnCancel)
        Me.tbcSubD.Controls.Add(Me.btnSave)
        Me.tbcSubD.Controls.Add(Me.gboData)
        Me.tbcSubD.Location = New System.Drawing.Point(4, 22)
        Me.tbcSubD.Name = "tbcSubD"
        Me.tbcSubD.Padding = New System.Windows.Forms.Padding(3)
        Me.tbcSubD.Size = New System.Drawing.Size(480, 339)
        Me.tbcSubD.TabIndex = 1
        Me.tbcSubD.Text = "Subcategories of Securities Data Entry"
        Me.tbcSubD.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(302, 233)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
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
        Me.btnSave.Location = New System.Drawing.Point(104, 233)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'subCategoryFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(493, 371)
        Me.Controls.Add(Me.tbcSub)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "subCategoryFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Subcategories of Securities Setup"
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.tbcSub.ResumeLayout(False)
        Me.tbcSubB.ResumeLayout(False)
        CType(Me.dgvSub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcSubD.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents tbcSub As System.Windows.Forms.TabControl
    Friend WithEvents tbcSubB As System.Windows.Forms.TabPage
    Friend WithEvents tbcSubD As System.Windows.Forms.TabPage
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents txtDescription As LorviRix.TSi_TextBox
    Friend WithEvents cboMain As LorviRix.TSi_ComboBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents dgvSub As LorviRix.TSi_DataGridView
    Friend WithEvents txtSub As LorviRix.TSi_TextboxWithNo_
End Class
