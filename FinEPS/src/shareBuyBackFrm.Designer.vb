<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class shareBuyBackFrm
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbo_data = New System.Windows.Forms.GroupBox()
        Me.dtpPurchase = New LorviRix.TSi_DateTimePicker()
        Me.rdoReverse = New LorviRix.TSi_RadioButton()
        Me.rdoBuyBack = New LorviRix.TSi_RadioButton()
        Me.txtNoIssue = New LorviRix.TSi_TextBox()
        Me.cbo_Sub = New LorviRix.TSi_ComboBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtMain = New System.Windows.Forms.TextBox()
        Me.lblNoShares = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.lblMain = New System.Windows.Forms.Label()
        Me.tcbShareBuyBuy = New System.Windows.Forms.TabControl()
        Me.tcbBrowse = New System.Windows.Forms.TabPage()
        Me.btnClose = New LorviRix.TSi_Button()
        Me.btnNew = New LorviRix.TSi_Button()
        Me.btnDelete = New LorviRix.TSi_Button()
        Me.dgvShareBuy = New LorviRix.TSi_DataGridView()
        Me.tcbDetail = New System.Windows.Forms.TabPage()
        Me.btnCancel = New LorviRix.TSi_Button()
        Me.btnSave = New LorviRix.TSi_Button()
        Me.gbo_data.SuspendLayout()
        Me.tcbShareBuyBuy.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvShareBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbo_data
        '
        Me.gbo_data.Controls.Add(Me.dtpPurchase)
        Me.gbo_data.Controls.Add(Me.rdoReverse)
        Me.gbo_data.Controls.Add(Me.rdoBuyBack)
        Me.gbo_data.Controls.Add(Me.txtNoIssue)
        Me.gbo_data.Controls.Add(Me.cbo_Sub)
        Me.gbo_data.Controls.Add(Me.txtType)
        Me.gbo_data.Controls.Add(Me.txtMain)
        Me.gbo_data.Controls.Add(Me.lblNoShares)
        Me.gbo_data.Controls.Add(Me.lblDate)
        Me.gbo_data.Controls.Add(Me.lblType)
        Me.gbo_data.Controls.Add(Me.lblSub)
        Me.gbo_data.Controls.Add(Me.lblMain)
        Me.gbo_data.Location = New System.Drawing.Point(17, 18)
        Me.gbo_data.Name = "gbo_data"
        Me.gbo_data.Size = New System.Drawing.Size(456, 219)
        Me.gbo_data.TabIndex = 1
        Me.gbo_data.TabStop = False
        Me.gbo_data.Text = "Data Entry"
        '
        'dtpPurchase
        '
        Me.dtpPurchase.CustomFormat = "dd MMM yyyy"
        Me.dtpPurchase.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchase.Location = New System.Drawing.Point(211, 109)
        Me.dtpPurchase.Name = "dtpPurchase"
        Me.dtpPurchase.Size = New System.Drawing.Size(158, 20)
        Me.dtpPurchase.TabIndex = 1
        '
        'rdoReverse
        '
        Me.rdoReverse.AutoSize = True
        Me.rdoReverse.Location = New System.Drawing.Point(211, 159)
        Me.rdoReverse.Name = "rdoReverse"
        Me.rdoReverse.Size = New System.Drawing.Size(150, 17)
        Me.rdoReverse.TabIndex = 3
        Me.rdoReverse.TabStop = True
        Me.rdoReverse.Text = "Resale of Treasury Shares"
        Me.rdoReverse.UseVisualStyleBackColor = True
        '
        'rdoBuyBack
        '
        Me.rdoBuyBack.AutoSize = True
        Me.rdoBuyBack.Location = New System.Drawing.Point(211, 135)
        Me.rdoBuyBack.Name = "rdoBuyBack"
        Me.rdoBuyBack.Size = New System.Drawing.Size(102, 17)
        Me.rdoBuyBack.TabIndex = 2
        Me.rdoBuyBack.TabStop = True
        Me.rdoBuyBack.Text = "Share Buy Back"
        Me.rdoBuyBack.UseVisualStyleBackColor = True
        '
        'txtNoIssue
        '
        Me.txtNoIssue.DataType = "Integer"
        Me.txtNoIssue.DecimalPoint = CType(0, Short)
        Me.txtNoIssue.Enabled = False
        Me.txtNoIssue.FMergeMaxLength = 13
        Me.txtNoIssue.Location = New System.Drawing.Point(211, 183)
        Me.txtNoIssue.MaxLength = 20
        Me.txtNoIssue.Name = "txtNoIssue"
        Me.txtNoIssue.Size = New System.Drawing.Size(158, 20)
        Me.txtNoIssue.TabIndex = 4
        '
        'cbo_Sub
        '
        Me.cbo_Sub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_Sub.Enabled = False
        Me.cbo_Sub.FormattingEnabled = True
        Me.cbo_Sub.Location = New System.Drawing.Point(211, 53)
        Me.cbo_Sub.Name = "cbo_Sub"
        Me.cbo_Sub.Size = New System.Drawing.Size(158, 21)
        Me.cbo_Sub.TabIndex = 0
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.White
        Me.txtType.Enabled = False
        Me.txtType.Location = New System.Drawing.Point(211, 81)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(158, 20)
        Me.txtType.TabIndex = 0
        Me.txtType.TabStop = False
        Me.txtType.Text = "Share Buy Back/Resale"
        '
        'txtMain
        '
        Me.txtMain.BackColor = System.Drawing.Color.White
        Me.txtMain.Enabled = False
        Me.txtMain.Location = New System.Drawing.Point(211, 26)
        Me.txtMain.Name = "txtMain"
        Me.txtMain.ReadOnly = True
        Me.txtMain.Size = New System.Drawing.Size(158, 20)
        Me.txtMain.TabIndex = 0
        Me.txtMain.TabStop = False
        Me.txtMain.Text = "Ordinary Share"
        '
        'lblNoShares
        '
        Me.lblNoShares.AutoSize = True
        Me.lblNoShares.Location = New System.Drawing.Point(29, 183)
        Me.lblNoShares.Name = "lblNoShares"
        Me.lblNoShares.Size = New System.Drawing.Size(92, 13)
        Me.lblNoShares.TabIndex = 4
        Me.lblNoShares.Text = "Number of Shares" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(29, 109)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(89, 13)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "Transaction Date"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(29, 81)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(102, 13)
        Me.lblType.TabIndex = 2
        Me.lblType.Text = "Type of Share Issue"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(29, 53)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(140, 13)
        Me.lblSub.TabIndex = 1
        Me.lblSub.Text = "Sub Categories of Securities"
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Location = New System.Drawing.Point(29, 26)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(144, 13)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Main Categories of Securities"
        '
        'tcbShareBuyBuy
        '
        Me.tcbShareBuyBuy.Controls.Add(Me.tcbBrowse)
        Me.tcbShareBuyBuy.Controls.Add(Me.tcbDetail)
        Me.tcbShareBuyBuy.Location = New System.Drawing.Point(5, 5)
        Me.tcbShareBuyBuy.Name = "tcbShareBuyBuy"
        Me.tcbShareBuyBuy.SelectedIndex = 0
        Me.tcbShareBuyBuy.Size = New System.Drawing.Size(500, 320)
        Me.tcbShareBuyBuy.TabIndex = 15
        '
        'tcbBrowse
        '
        Me.tcbBrowse.Controls.Add(Me.btnClose)
        Me.tcbBrowse.Controls.Add(Me.btnNew)
        Me.tcbBrowse.Controls.Add(Me.btnDelete)
        Me.tcbBrowse.Controls.Add(Me.dgvShareBuy)
        Me.tcbBrowse.Location = New System.Drawing.Point(4, 22)
        Me.tcbBrowse.Name = "tcbBrowse"
        Me.tcbBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbBrowse.Size = New System.Drawing.Size(492, 294)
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
        Me.btnClose.Location = New System.Drawing.Point(167, 265)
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
        Me.btnNew.Location = New System.Drawing.Point(5, 265)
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
        Me.btnDelete.Location = New System.Drawing.Point(86, 265)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'dgvShareBuy
        '
        Me.dgvShareBuy.AllowUserToAddRows = False
        Me.dgvShareBuy.AllowUserToDeleteRows = False
        Me.dgvShareBuy.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvShareBuy.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvShareBuy.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvShareBuy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvShareBuy.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShareBuy.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvShareBuy.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(122, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvShareBuy.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvShareBuy.EnableHeadersVisualStyles = False
        Me.dgvShareBuy.Location = New System.Drawing.Point(5, 5)
        Me.dgvShareBuy.MultiSelect = False
        Me.dgvShareBuy.Name = "dgvShareBuy"
        Me.dgvShareBuy.ReadOnly = True
        Me.dgvShareBuy.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShareBuy.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvShareBuy.RowTemplate.Height = 28
        Me.dgvShareBuy.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvShareBuy.Size = New System.Drawing.Size(483, 254)
        Me.dgvShareBuy.TabIndex = 4
        '
        'tcbDetail
        '
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.gbo_data)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(492, 294)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Share Buy Back/Resale Data Entry"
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
        Me.btnCancel.Location = New System.Drawing.Point(311, 243)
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
        Me.btnSave.Location = New System.Drawing.Point(115, 243)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'shareBuyBackFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(505, 330)
        Me.Controls.Add(Me.tcbShareBuyBuy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "shareBuyBackFrm"
        Me.Text = "Share Buy Back/Resale of Treasury Share"
        Me.gbo_data.ResumeLayout(False)
        Me.gbo_data.PerformLayout()
        Me.tcbShareBuyBuy.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        CType(Me.dgvShareBuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbo_data As System.Windows.Forms.GroupBox
    Friend WithEvents lblNoShares As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents tcbShareBuyBuy As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents dgvShareBuy As LorviRix.TSi_DataGridView
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents cbo_Sub As LorviRix.TSi_ComboBox
    Friend WithEvents txtNoIssue As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents btnNew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents rdoReverse As LorviRix.TSi_RadioButton
    Friend WithEvents rdoBuyBack As LorviRix.TSi_RadioButton
    Friend WithEvents dtpPurchase As LorviRix.TSi_DateTimePicker
End Class
