<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BizAcquisitionFrm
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
        Me.gbodata = New System.Windows.Forms.GroupBox
        Me.dtpDate = New LorviRix.TeldeVia_DateTimePicker
        Me.txtNoofIssue = New LorviRix.TeldeVia_TextBox
        Me.cbo_sub = New LorviRix.TeldeVia_ComboBox
        Me.txxtType = New System.Windows.Forms.TextBox
        Me.txtmain = New System.Windows.Forms.TextBox
        Me.lbldate = New System.Windows.Forms.Label
        Me.lblnoIssue = New System.Windows.Forms.Label
        Me.lbltype = New System.Windows.Forms.Label
        Me.lblsub = New System.Windows.Forms.Label
        Me.lblmain = New System.Windows.Forms.Label
        Me.tcbBizComb = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.btnClose = New LorviRix.TeldeVia_Button
        Me.btnNew = New LorviRix.TeldeVia_Button
        Me.btnDelete = New LorviRix.TeldeVia_Button
        Me.dgvAcquisition = New LorviRix.TeldeVia_DataGridView
        Me.tcbDetail = New System.Windows.Forms.TabPage
        Me.btnCancel = New LorviRix.TeldeVia_Button
        Me.btnSave = New LorviRix.TeldeVia_Button
        Me.finEPSHelp = New System.Windows.Forms.HelpProvider
        Me.lblRemark = New System.Windows.Forms.Label
        Me.txtRemark = New LorviRix.TeldeVia_TextBox
        Me.gbodata.SuspendLayout()
        Me.tcbBizComb.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvAcquisition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbodata
        '
        Me.gbodata.Controls.Add(Me.txtRemark)
        Me.gbodata.Controls.Add(Me.lblRemark)
        Me.gbodata.Controls.Add(Me.dtpDate)
        Me.gbodata.Controls.Add(Me.txtNoofIssue)
        Me.gbodata.Controls.Add(Me.cbo_sub)
        Me.gbodata.Controls.Add(Me.txxtType)
        Me.gbodata.Controls.Add(Me.txtmain)
        Me.gbodata.Controls.Add(Me.lbldate)
        Me.gbodata.Controls.Add(Me.lblnoIssue)
        Me.gbodata.Controls.Add(Me.lbltype)
        Me.gbodata.Controls.Add(Me.lblsub)
        Me.gbodata.Controls.Add(Me.lblmain)
        Me.gbodata.Location = New System.Drawing.Point(5, 5)
        Me.gbodata.Name = "gbodata"
        Me.gbodata.Size = New System.Drawing.Size(447, 235)
        Me.gbodata.TabIndex = 4
        Me.gbodata.TabStop = False
        Me.gbodata.Text = "Data Entry"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(156, 106)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(144, 20)
        Me.dtpDate.TabIndex = 4
        '
        'txtNoofIssue
        '
        Me.txtNoofIssue.DataType = "Integer"
        Me.txtNoofIssue.DecimalPoint = CType(0, Short)
        Me.txtNoofIssue.FMergeMaxLength = 13
        Me.txtNoofIssue.Location = New System.Drawing.Point(156, 132)
        Me.txtNoofIssue.MaxLength = 20
        Me.txtNoofIssue.Name = "txtNoofIssue"
        Me.txtNoofIssue.Size = New System.Drawing.Size(144, 20)
        Me.txtNoofIssue.TabIndex = 5
        '
        'cbo_sub
        '
        Me.cbo_sub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_sub.Enabled = False
        Me.cbo_sub.FormattingEnabled = True
        Me.cbo_sub.Location = New System.Drawing.Point(156, 53)
        Me.cbo_sub.Name = "cbo_sub"
        Me.cbo_sub.Size = New System.Drawing.Size(144, 21)
        Me.cbo_sub.TabIndex = 2
        '
        'txxtType
        '
        Me.txxtType.BackColor = System.Drawing.Color.White
        Me.txxtType.Enabled = False
        Me.txxtType.Location = New System.Drawing.Point(156, 80)
        Me.txxtType.Name = "txxtType"
        Me.txxtType.ReadOnly = True
        Me.txxtType.Size = New System.Drawing.Size(144, 20)
        Me.txxtType.TabIndex = 3
        Me.txxtType.TabStop = False
        Me.txxtType.Text = "Biz Combination - Acquisition"
        '
        'txtmain
        '
        Me.txtmain.BackColor = System.Drawing.Color.White
        Me.txtmain.Enabled = False
        Me.txtmain.Location = New System.Drawing.Point(156, 27)
        Me.txtmain.Name = "txtmain"
        Me.txtmain.ReadOnly = True
        Me.txtmain.Size = New System.Drawing.Size(144, 20)
        Me.txtmain.TabIndex = 1
        Me.txtmain.TabStop = False
        Me.txtmain.Text = "Ordinary Share"
        '
        'lbldate
        '
        Me.lbldate.AutoSize = True
        Me.lbldate.Location = New System.Drawing.Point(6, 106)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(70, 13)
        Me.lbldate.TabIndex = 4
        Me.lbldate.Text = "Date of Issue"
        '
        'lblnoIssue
        '
        Me.lblnoIssue.AutoSize = True
        Me.lblnoIssue.Location = New System.Drawing.Point(6, 132)
        Me.lblnoIssue.Name = "lblnoIssue"
        Me.lblnoIssue.Size = New System.Drawing.Size(126, 13)
        Me.lblnoIssue.TabIndex = 3
        Me.lblnoIssue.Text = "Number of Shares Issued"
        '
        'lbltype
        '
        Me.lbltype.AutoSize = True
        Me.lbltype.Location = New System.Drawing.Point(6, 80)
        Me.lbltype.Name = "lbltype"
        Me.lbltype.Size = New System.Drawing.Size(102, 13)
        Me.lbltype.TabIndex = 2
        Me.lbltype.Text = "Type of Share Issue"
        '
        'lblsub
        '
        Me.lblsub.AutoSize = True
        Me.lblsub.Location = New System.Drawing.Point(6, 53)
        Me.lblsub.Name = "lblsub"
        Me.lblsub.Size = New System.Drawing.Size(140, 13)
        Me.lblsub.TabIndex = 1
        Me.lblsub.Text = "Sub Categories of Securities"
        '
        'lblmain
        '
        Me.lblmain.AutoSize = True
        Me.lblmain.Location = New System.Drawing.Point(6, 27)
        Me.lblmain.Name = "lblmain"
        Me.lblmain.Size = New System.Drawing.Size(144, 13)
        Me.lblmain.TabIndex = 0
        Me.lblmain.Text = "Main Categories of Securities"
        '
        'tcbBizComb
        '
        Me.tcbBizComb.Controls.Add(Me.tcbBrowse)
        Me.tcbBizComb.Controls.Add(Me.tcbDetail)
        Me.tcbBizComb.Location = New System.Drawing.Point(5, 5)
        Me.tcbBizComb.Name = "tcbBizComb"
        Me.tcbBizComb.SelectedIndex = 0
        Me.tcbBizComb.Size = New System.Drawing.Size(465, 321)
        Me.tcbBizComb.TabIndex = 53
        '
        'tcbBrowse
        '
        Me.tcbBrowse.Controls.Add(Me.btnClose)
        Me.tcbBrowse.Controls.Add(Me.btnNew)
        Me.tcbBrowse.Controls.Add(Me.btnDelete)
        Me.tcbBrowse.Controls.Add(Me.dgvAcquisition)
        Me.tcbBrowse.Location = New System.Drawing.Point(4, 22)
        Me.tcbBrowse.Name = "tcbBrowse"
        Me.tcbBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbBrowse.Size = New System.Drawing.Size(457, 295)
        Me.tcbBrowse.TabIndex = 0
        Me.tcbBrowse.Text = "Summary"
        Me.tcbBrowse.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(167, 252)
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
        Me.btnNew.Location = New System.Drawing.Point(5, 252)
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
        Me.btnDelete.Location = New System.Drawing.Point(86, 252)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'dgvAcquisition
        '
        Me.dgvAcquisition.AllowUserToAddRows = False
        Me.dgvAcquisition.AllowUserToDeleteRows = False
        Me.dgvAcquisition.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvAcquisition.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAcquisition.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvAcquisition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvAcquisition.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAcquisition.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvAcquisition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAcquisition.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvAcquisition.EnableHeadersVisualStyles = False
        Me.dgvAcquisition.Location = New System.Drawing.Point(5, 5)
        Me.dgvAcquisition.MultiSelect = False
        Me.dgvAcquisition.Name = "dgvAcquisition"
        Me.dgvAcquisition.ReadOnly = True
        Me.dgvAcquisition.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAcquisition.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvAcquisition.RowTemplate.Height = 28
        Me.dgvAcquisition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAcquisition.Size = New System.Drawing.Size(445, 241)
        Me.dgvAcquisition.TabIndex = 2
        '
        'tcbDetail
        '
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.gbodata)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(457, 295)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Biz Combination - Acquisition Data Entry"
        Me.tcbDetail.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(282, 246)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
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
        Me.btnSave.Location = New System.Drawing.Point(112, 246)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(6, 162)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(44, 13)
        Me.lblRemark.TabIndex = 6
        Me.lblRemark.Text = "Remark"
        '
        'txtRemark
        '
        Me.txtRemark.DataType = "string"
        Me.txtRemark.DecimalPoint = CType(0, Short)
        Me.txtRemark.FMergeMaxLength = 200
        Me.txtRemark.Location = New System.Drawing.Point(156, 159)
        Me.txtRemark.MaxLength = 200
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemark.Size = New System.Drawing.Size(285, 70)
        Me.txtRemark.TabIndex = 7
        '
        'BizAcquisitionFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(471, 327)
        Me.Controls.Add(Me.tcbBizComb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "BizAcquisitionFrm"
        Me.Text = "Biz Combination Acquisition"
        Me.gbodata.ResumeLayout(False)
        Me.gbodata.PerformLayout()
        Me.tcbBizComb.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        CType(Me.dgvAcquisition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbodata As System.Windows.Forms.GroupBox
    Friend WithEvents txtmain As System.Windows.Forms.TextBox
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lblnoIssue As System.Windows.Forms.Label
    Friend WithEvents lbltype As System.Windows.Forms.Label
    Friend WithEvents lblsub As System.Windows.Forms.Label
    Friend WithEvents lblmain As System.Windows.Forms.Label
    Friend WithEvents tcbBizComb As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents txxtType As System.Windows.Forms.TextBox
    Friend WithEvents dgvAcquisition As LorviRix.TeldeVia_DataGridView
    Friend WithEvents btnDelete As LorviRix.TeldeVia_Button
    Friend WithEvents cbo_sub As LorviRix.TeldeVia_ComboBox
    Friend WithEvents txtNoofIssue As LorviRix.TeldeVia_TextBox
    Friend WithEvents btnSave As LorviRix.TeldeVia_Button
    Friend WithEvents btnCancel As LorviRix.TeldeVia_Button
    Friend WithEvents btnNew As LorviRix.TeldeVia_Button
    Friend WithEvents btnClose As LorviRix.TeldeVia_Button
    Friend WithEvents dtpDate As LorviRix.TeldeVia_DateTimePicker
    Friend WithEvents finEPSHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents txtRemark As LorviRix.TeldeVia_TextBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
End Class
