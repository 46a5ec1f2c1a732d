<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FullMrkPrice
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
        Me.lblmain = New System.Windows.Forms.Label
        Me.lblsub = New System.Windows.Forms.Label
        Me.lbltype = New System.Windows.Forms.Label
        Me.lbldate = New System.Windows.Forms.Label
        Me.lblnoissue = New System.Windows.Forms.Label
        Me.lblissue = New System.Windows.Forms.Label
        Me.lbldatepay = New System.Windows.Forms.Label
        Me.gbodataentry = New System.Windows.Forms.GroupBox
        Me.dtpPayment = New LorviRix.TSi_DateTimePicker
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.txtIssuePrice = New LorviRix.TSi_TextBox
        Me.txtNoIssue = New LorviRix.TSi_TextBox
        Me.cbo_sub = New LorviRix.TSi_ComboBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.txtmain = New System.Windows.Forms.TextBox
        Me.tcbFullMrkPrice = New System.Windows.Forms.TabControl
        Me.tcbFullMrkPriceB = New System.Windows.Forms.TabPage
        Me.dgvFullMrkPrice = New LorviRix.TSi_DataGridView
        Me.btnClose = New LorviRix.TSi_Button
        Me.btnNew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.tcbFullMrkPriceD = New System.Windows.Forms.TabPage
        Me.btnCancel = New LorviRix.TSi_Button
        Me.btn_save = New LorviRix.TSi_Button
        Me.gbodataentry.SuspendLayout()
        Me.tcbFullMrkPrice.SuspendLayout()
        Me.tcbFullMrkPriceB.SuspendLayout()
        CType(Me.dgvFullMrkPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbFullMrkPriceD.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblmain
        '
        Me.lblmain.AutoSize = True
        Me.lblmain.Location = New System.Drawing.Point(21, 26)
        Me.lblmain.Name = "lblmain"
        Me.lblmain.Size = New System.Drawing.Size(144, 13)
        Me.lblmain.TabIndex = 0
        Me.lblmain.Text = "Main Categories of Securities"
        '
        'lblsub
        '
        Me.lblsub.AutoSize = True
        Me.lblsub.Location = New System.Drawing.Point(377, 26)
        Me.lblsub.Name = "lblsub"
        Me.lblsub.Size = New System.Drawing.Size(140, 13)
        Me.lblsub.TabIndex = 1
        Me.lblsub.Text = "Sub Categories of Securities"
        '
        'lbltype
        '
        Me.lbltype.AutoSize = True
        Me.lbltype.Location = New System.Drawing.Point(21, 52)
        Me.lbltype.Name = "lbltype"
        Me.lbltype.Size = New System.Drawing.Size(102, 13)
        Me.lbltype.TabIndex = 2
        Me.lbltype.Text = "Type of Share Issue"
        '
        'lbldate
        '
        Me.lbldate.AutoSize = True
        Me.lbldate.Location = New System.Drawing.Point(377, 52)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(70, 13)
        Me.lbldate.TabIndex = 3
        Me.lbldate.Text = "Date of Issue"
        '
        'lblnoissue
        '
        Me.lblnoissue.AutoSize = True
        Me.lblnoissue.Location = New System.Drawing.Point(21, 78)
        Me.lblnoissue.Name = "lblnoissue"
        Me.lblnoissue.Size = New System.Drawing.Size(126, 13)
        Me.lblnoissue.TabIndex = 4
        Me.lblnoissue.Text = "Number of Shares Issued"
        '
        'lblissue
        '
        Me.lblissue.AutoSize = True
        Me.lblissue.Location = New System.Drawing.Point(377, 78)
        Me.lblissue.Name = "lblissue"
        Me.lblissue.Size = New System.Drawing.Size(109, 13)
        Me.lblissue.TabIndex = 5
        Me.lblissue.Text = "Issue Price Per Share"
        '
        'lbldatepay
        '
        Me.lbldatepay.AutoSize = True
        Me.lbldatepay.Location = New System.Drawing.Point(21, 105)
        Me.lbldatepay.Name = "lbldatepay"
        Me.lbldatepay.Size = New System.Drawing.Size(86, 13)
        Me.lbldatepay.TabIndex = 7
        Me.lbldatepay.Text = "Date of Payment"
        '
        'gbodataentry
        '
        Me.gbodataentry.Controls.Add(Me.dtpPayment)
        Me.gbodataentry.Controls.Add(Me.dtpDate)
        Me.gbodataentry.Controls.Add(Me.txtIssuePrice)
        Me.gbodataentry.Controls.Add(Me.lbldatepay)
        Me.gbodataentry.Controls.Add(Me.txtNoIssue)
        Me.gbodataentry.Controls.Add(Me.cbo_sub)
        Me.gbodataentry.Controls.Add(Me.txtType)
        Me.gbodataentry.Controls.Add(Me.txtmain)
        Me.gbodataentry.Controls.Add(Me.lblmain)
        Me.gbodataentry.Controls.Add(Me.lblsub)
        Me.gbodataentry.Controls.Add(Me.lbltype)
        Me.gbodataentry.Controls.Add(Me.lbldate)
        Me.gbodataentry.Controls.Add(Me.lblnoissue)
        Me.gbodataentry.Controls.Add(Me.lblissue)
        Me.gbodataentry.Location = New System.Drawing.Point(6, 55)
        Me.gbodataentry.Name = "gbodataentry"
        Me.gbodataentry.Size = New System.Drawing.Size(711, 150)
        Me.gbodataentry.TabIndex = 1
        Me.gbodataentry.TabStop = False
        Me.gbodataentry.Text = "Data Entry"
        '
        'dtpPayment
        '
        Me.dtpPayment.CustomFormat = "dd MMM yyyy"
        Me.dtpPayment.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPayment.Location = New System.Drawing.Point(185, 105)
        Me.dtpPayment.Name = "dtpPayment"
        Me.dtpPayment.Size = New System.Drawing.Size(158, 20)
        Me.dtpPayment.TabIndex = 8
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(532, 52)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 5
        '
        'txtIssuePrice
        '
        Me.txtIssuePrice.DataType = "Decimal"
        Me.txtIssuePrice.DecimalPoint = 4
        Me.txtIssuePrice.FMergeMaxLength = 8
        Me.txtIssuePrice.Location = New System.Drawing.Point(532, 78)
        Me.txtIssuePrice.MaxLength = 20
        Me.txtIssuePrice.Name = "txtIssuePrice"
        Me.txtIssuePrice.Size = New System.Drawing.Size(158, 20)
        Me.txtIssuePrice.TabIndex = 7
        '
        'txtNoIssue
        '
        Me.txtNoIssue.DataType = "Integer"
        Me.txtNoIssue.DecimalPoint = 0
        Me.txtNoIssue.FMergeMaxLength = 13
        Me.txtNoIssue.Location = New System.Drawing.Point(185, 78)
        Me.txtNoIssue.MaxLength = 20
        Me.txtNoIssue.Name = "txtNoIssue"
        Me.txtNoIssue.Size = New System.Drawing.Size(159, 20)
        Me.txtNoIssue.TabIndex = 6
        '
        'cbo_sub
        '
        Me.cbo_sub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_sub.Enabled = False
        Me.cbo_sub.FormattingEnabled = True
        Me.cbo_sub.Location = New System.Drawing.Point(532, 26)
        Me.cbo_sub.Name = "cbo_sub"
        Me.cbo_sub.Size = New System.Drawing.Size(158, 21)
        Me.cbo_sub.TabIndex = 3
        Me.cbo_sub.TabStop = False
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.White
        Me.txtType.Enabled = False
        Me.txtType.Location = New System.Drawing.Point(185, 52)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(158, 20)
        Me.txtType.TabIndex = 4
        Me.txtType.TabStop = False
        Me.txtType.Text = "Full Market Price"
        '
        'txtmain
        '
        Me.txtmain.BackColor = System.Drawing.Color.White
        Me.txtmain.Enabled = False
        Me.txtmain.Location = New System.Drawing.Point(187, 26)
        Me.txtmain.Name = "txtmain"
        Me.txtmain.ReadOnly = True
        Me.txtmain.Size = New System.Drawing.Size(158, 20)
        Me.txtmain.TabIndex = 2
        Me.txtmain.TabStop = False
        Me.txtmain.Text = "Ordinary Share"
        '
        'tcbFullMrkPrice
        '
        Me.tcbFullMrkPrice.Controls.Add(Me.tcbFullMrkPriceB)
        Me.tcbFullMrkPrice.Controls.Add(Me.tcbFullMrkPriceD)
        Me.tcbFullMrkPrice.Location = New System.Drawing.Point(5, 5)
        Me.tcbFullMrkPrice.Name = "tcbFullMrkPrice"
        Me.tcbFullMrkPrice.SelectedIndex = 0
        Me.tcbFullMrkPrice.Size = New System.Drawing.Size(732, 342)
        Me.tcbFullMrkPrice.TabIndex = 53
        '
        'tcbFullMrkPriceB
        '
        Me.tcbFullMrkPriceB.BackColor = System.Drawing.SystemColors.Window
        Me.tcbFullMrkPriceB.Controls.Add(Me.dgvFullMrkPrice)
        Me.tcbFullMrkPriceB.Controls.Add(Me.btnClose)
        Me.tcbFullMrkPriceB.Controls.Add(Me.btnNew)
        Me.tcbFullMrkPriceB.Controls.Add(Me.btnDelete)
        Me.tcbFullMrkPriceB.Location = New System.Drawing.Point(4, 22)
        Me.tcbFullMrkPriceB.Name = "tcbFullMrkPriceB"
        Me.tcbFullMrkPriceB.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbFullMrkPriceB.Size = New System.Drawing.Size(724, 316)
        Me.tcbFullMrkPriceB.TabIndex = 0
        Me.tcbFullMrkPriceB.Text = "Summary"
        '
        'dgvFullMrkPrice
        '
        Me.dgvFullMrkPrice.AllowUserToAddRows = False
        Me.dgvFullMrkPrice.AllowUserToDeleteRows = False
        Me.dgvFullMrkPrice.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvFullMrkPrice.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFullMrkPrice.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvFullMrkPrice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFullMrkPrice.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFullMrkPrice.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFullMrkPrice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFullMrkPrice.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvFullMrkPrice.EnableHeadersVisualStyles = False
        Me.dgvFullMrkPrice.Location = New System.Drawing.Point(5, 5)
        Me.dgvFullMrkPrice.MultiSelect = False
        Me.dgvFullMrkPrice.Name = "dgvFullMrkPrice"
        Me.dgvFullMrkPrice.ReadOnly = True
        Me.dgvFullMrkPrice.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFullMrkPrice.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvFullMrkPrice.RowTemplate.Height = 28
        Me.dgvFullMrkPrice.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFullMrkPrice.Size = New System.Drawing.Size(714, 272)
        Me.dgvFullMrkPrice.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(167, 283)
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
        Me.btnNew.Location = New System.Drawing.Point(5, 283)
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
        Me.btnDelete.Location = New System.Drawing.Point(86, 283)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'tcbFullMrkPriceD
        '
        Me.tcbFullMrkPriceD.BackColor = System.Drawing.SystemColors.Window
        Me.tcbFullMrkPriceD.Controls.Add(Me.btnCancel)
        Me.tcbFullMrkPriceD.Controls.Add(Me.btn_save)
        Me.tcbFullMrkPriceD.Controls.Add(Me.gbodataentry)
        Me.tcbFullMrkPriceD.Location = New System.Drawing.Point(4, 22)
        Me.tcbFullMrkPriceD.Name = "tcbFullMrkPriceD"
        Me.tcbFullMrkPriceD.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbFullMrkPriceD.Size = New System.Drawing.Size(724, 316)
        Me.tcbFullMrkPriceD.TabIndex = 1
        Me.tcbFullMrkPriceD.Text = "Full Market Price Share Data Entry"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(436, 211)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btn_save
        '
        Me.btn_save.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btn_save.Enabled = False
        Me.btn_save.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btn_save.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btn_save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_save.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_save.ForeColor = System.Drawing.Color.White
        Me.btn_save.Location = New System.Drawing.Point(193, 211)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_save.TabIndex = 9
        Me.btn_save.Text = "Save"
        Me.btn_save.UseVisualStyleBackColor = True
        '
        'FullMrkPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 349)
        Me.Controls.Add(Me.tcbFullMrkPrice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FullMrkPrice"
        Me.Text = "Full Market Price"
        Me.gbodataentry.ResumeLayout(False)
        Me.gbodataentry.PerformLayout()
        Me.tcbFullMrkPrice.ResumeLayout(False)
        Me.tcbFullMrkPriceB.ResumeLayout(False)
        CType(Me.dgvFullMrkPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbFullMrkPriceD.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblmain As System.Windows.Forms.Label
    Friend WithEvents lblsub As System.Windows.Forms.Label
    Friend WithEvents lbltype As System.Windows.Forms.Label
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lblnoissue As System.Windows.Forms.Label
    Friend WithEvents lblissue As System.Windows.Forms.Label
    Friend WithEvents lbldatepay As System.Windows.Forms.Label
    Friend WithEvents gbodataentry As System.Windows.Forms.GroupBox
    Friend WithEvents txtmain As System.Windows.Forms.TextBox
    Friend WithEvents tcbFullMrkPrice As System.Windows.Forms.TabControl
    Friend WithEvents tcbFullMrkPriceB As System.Windows.Forms.TabPage
    Friend WithEvents tcbFullMrkPriceD As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents cbo_sub As LorviRix.TSi_ComboBox
    Friend WithEvents txtNoIssue As LorviRix.TSi_TextBox
    Friend WithEvents txtIssuePrice As LorviRix.TSi_TextBox
    Friend WithEvents btn_save As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents dgvFullMrkPrice As LorviRix.TSi_DataGridView
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpPayment As LorviRix.TSi_DateTimePicker
End Class
