<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrefShareConversion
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
        Me.tcbConv = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.lblDGVMain = New System.Windows.Forms.Label
        Me.dgvShare = New LorviRix.TSi_DataGridView
        Me.lblTrans = New System.Windows.Forms.Label
        Me.dgvTrans = New LorviRix.TSi_DataGridView
        Me.btnaddnew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.tcbDetail = New System.Windows.Forms.TabPage
        Me.gbo_data = New System.Windows.Forms.GroupBox
        Me.lblSub = New System.Windows.Forms.Label
        Me.txtSub = New System.Windows.Forms.TextBox
        Me.lblBalance = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblNo = New System.Windows.Forms.Label
        Me.txtNo = New LorviRix.TSi_TextBox
        Me.lblRatio = New System.Windows.Forms.Label
        Me.txtRatio = New System.Windows.Forms.TextBox
        Me.lblNoOrdShare = New System.Windows.Forms.Label
        Me.txtNoOS = New LorviRix.TSi_TextBox
        Me.lblExpense = New System.Windows.Forms.Label
        Me.dgvExpense = New LorviRix.TSi_DataGridView
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbConv.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_data.SuspendLayout()
        CType(Me.dgvExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcbConv
        '
        Me.tcbConv.Controls.Add(Me.tcbBrowse)
        Me.tcbConv.Controls.Add(Me.tcbDetail)
        Me.tcbConv.Location = New System.Drawing.Point(5, 5)
        Me.tcbConv.Name = "tcbConv"
        Me.tcbConv.SelectedIndex = 0
        Me.tcbConv.Size = New System.Drawing.Size(732, 512)
        Me.tcbConv.TabIndex = 0
        '
        'tcbBrowse
        '
        Me.tcbBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.tcbBrowse.Controls.Add(Me.lblDGVMain)
        Me.tcbBrowse.Controls.Add(Me.dgvShare)
        Me.tcbBrowse.Controls.Add(Me.lblTrans)
        Me.tcbBrowse.Controls.Add(Me.dgvTrans)
        Me.tcbBrowse.Controls.Add(Me.btnaddnew)
        Me.tcbBrowse.Controls.Add(Me.btnDelete)
        Me.tcbBrowse.Controls.Add(Me.btnClose)
        Me.tcbBrowse.Location = New System.Drawing.Point(4, 22)
        Me.tcbBrowse.Name = "tcbBrowse"
        Me.tcbBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbBrowse.Size = New System.Drawing.Size(724, 486)
        Me.tcbBrowse.TabIndex = 0
        Me.tcbBrowse.Text = "Summary"
        '
        'lblDGVMain
        '
        Me.lblDGVMain.AutoSize = True
        Me.lblDGVMain.Location = New System.Drawing.Point(5, 5)
        Me.lblDGVMain.Name = "lblDGVMain"
        Me.lblDGVMain.Text = "Securities Issued"
        '
        'dgvShare
        '
        Me.dgvShare.AllowUserToAddRows = False
        Me.dgvShare.AllowUserToDeleteRows = False
        Me.dgvShare.Location = New System.Drawing.Point(5, 21)
        Me.dgvShare.MultiSelect = False
        Me.dgvShare.Name = "dgvShare"
        Me.dgvShare.ReadOnly = True
        Me.dgvShare.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvShare.Size = New System.Drawing.Size(714, 200)
        Me.dgvShare.TabIndex = 1
        '
        'lblTrans
        '
        Me.lblTrans.AutoSize = True
        Me.lblTrans.Location = New System.Drawing.Point(5, 228)
        Me.lblTrans.Name = "lblTrans"
        Me.lblTrans.Text = "Conversion"
        '
        'dgvTrans
        '
        Me.dgvTrans.AllowUserToAddRows = False
        Me.dgvTrans.AllowUserToDeleteRows = False
        Me.dgvTrans.Location = New System.Drawing.Point(5, 244)
        Me.dgvTrans.MultiSelect = False
        Me.dgvTrans.Name = "dgvTrans"
        Me.dgvTrans.ReadOnly = True
        Me.dgvTrans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTrans.Size = New System.Drawing.Size(714, 205)
        Me.dgvTrans.TabIndex = 2
        '
        'btnaddnew
        '
        Me.btnaddnew.Location = New System.Drawing.Point(5, 456)
        Me.btnaddnew.Name = "btnaddnew"
        Me.btnaddnew.Size = New System.Drawing.Size(75, 23)
        Me.btnaddnew.TabIndex = 3
        Me.btnaddnew.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(86, 456)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'tcbDetail
        '
        Me.tcbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.tcbDetail.Controls.Add(Me.gbo_data)
        Me.tcbDetail.Controls.Add(Me.lblExpense)
        Me.tcbDetail.Controls.Add(Me.dgvExpense)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(724, 486)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Data Entry"
        '
        'gbo_data
        '
        Me.gbo_data.Controls.Add(Me.lblSub)
        Me.gbo_data.Controls.Add(Me.txtSub)
        Me.gbo_data.Controls.Add(Me.lblBalance)
        Me.gbo_data.Controls.Add(Me.txtBalance)
        Me.gbo_data.Controls.Add(Me.lblDate)
        Me.gbo_data.Controls.Add(Me.dtpDate)
        Me.gbo_data.Controls.Add(Me.lblNo)
        Me.gbo_data.Controls.Add(Me.txtNo)
        Me.gbo_data.Controls.Add(Me.lblRatio)
        Me.gbo_data.Controls.Add(Me.txtRatio)
        Me.gbo_data.Controls.Add(Me.lblNoOrdShare)
        Me.gbo_data.Controls.Add(Me.txtNoOS)
        Me.gbo_data.Location = New System.Drawing.Point(6, 6)
        Me.gbo_data.Name = "gbo_data"
        Me.gbo_data.Size = New System.Drawing.Size(711, 110)
        Me.gbo_data.TabIndex = 0
        Me.gbo_data.TabStop = False
        Me.gbo_data.Text = "Data Entry"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(21, 26)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Text = "Sub Categories of Securities"
        '
        'txtSub
        '
        Me.txtSub.BackColor = System.Drawing.Color.White
        Me.txtSub.Enabled = False
        Me.txtSub.Location = New System.Drawing.Point(185, 23)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.ReadOnly = True
        Me.txtSub.Size = New System.Drawing.Size(158, 20)
        Me.txtSub.TabStop = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(377, 26)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Text = "Balance"
        '
        'txtBalance
        '
        Me.txtBalance.BackColor = System.Drawing.Color.White
        Me.txtBalance.Enabled = False
        Me.txtBalance.Location = New System.Drawing.Point(532, 23)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(158, 20)
        Me.txtBalance.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(21, 52)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date of Conversion"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(185, 49)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 1
        '
        'lblNo
        '
        Me.lblNo.AutoSize = True
        Me.lblNo.Location = New System.Drawing.Point(377, 52)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Text = "No. Converted"
        '
        'txtNo
        '
        Me.txtNo.DataType = "Decimal"
        Me.txtNo.DecimalPoint = 2
        Me.txtNo.FMergeMaxLength = 13
        Me.txtNo.Location = New System.Drawing.Point(532, 49)
        Me.txtNo.MaxLength = 20
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(158, 20)
        Me.txtNo.TabIndex = 2
        '
        'lblRatio
        '
        Me.lblRatio.AutoSize = True
        Me.lblRatio.Location = New System.Drawing.Point(21, 78)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Text = "Conversion Ratio (x : y)"
        '
        'txtRatio
        '
        Me.txtRatio.BackColor = System.Drawing.Color.White
        Me.txtRatio.Enabled = False
        Me.txtRatio.Location = New System.Drawing.Point(185, 75)
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.ReadOnly = True
        Me.txtRatio.Size = New System.Drawing.Size(158, 20)
        Me.txtRatio.TabStop = False
        '
        'lblNoOrdShare
        '
        Me.lblNoOrdShare.AutoSize = True
        Me.lblNoOrdShare.Location = New System.Drawing.Point(377, 78)
        Me.lblNoOrdShare.Name = "lblNoOrdShare"
        Me.lblNoOrdShare.Text = "No. of Ordinary Shares"
        '
        'txtNoOS
        '
        Me.txtNoOS.DataType = "Decimal"
        Me.txtNoOS.DecimalPoint = 0
        Me.txtNoOS.FMergeMaxLength = 13
        Me.txtNoOS.Location = New System.Drawing.Point(532, 75)
        Me.txtNoOS.MaxLength = 20
        Me.txtNoOS.Name = "txtNoOS"
        Me.txtNoOS.Size = New System.Drawing.Size(158, 20)
        Me.txtNoOS.TabIndex = 3
        '
        'lblExpense
        '
        Me.lblExpense.AutoSize = True
        Me.lblExpense.Location = New System.Drawing.Point(6, 124)
        Me.lblExpense.Name = "lblExpense"
        Me.lblExpense.Text = "Payment on Conversion"
        '
        'dgvExpense
        '
        Me.dgvExpense.AllowUserToAddRows = False
        Me.dgvExpense.AllowUserToDeleteRows = False
        Me.dgvExpense.Location = New System.Drawing.Point(6, 140)
        Me.dgvExpense.Name = "dgvExpense"
        Me.dgvExpense.Size = New System.Drawing.Size(711, 305)
        Me.dgvExpense.TabIndex = 4
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(193, 454)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(436, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmPrefShareConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbConv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPrefShareConversion"
        Me.Text = "Preference Share Conversion"
        Me.tcbConv.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.tcbDetail.PerformLayout()
        Me.gbo_data.ResumeLayout(False)
        Me.gbo_data.PerformLayout()
        CType(Me.dgvExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcbConv As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents lblDGVMain As System.Windows.Forms.Label
    Friend WithEvents dgvShare As LorviRix.TSi_DataGridView
    Friend WithEvents lblTrans As System.Windows.Forms.Label
    Friend WithEvents dgvTrans As LorviRix.TSi_DataGridView
    Friend WithEvents btnaddnew As LorviRix.TSi_Button
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents gbo_data As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents txtNo As LorviRix.TSi_TextBox
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents txtRatio As System.Windows.Forms.TextBox
    Friend WithEvents lblNoOrdShare As System.Windows.Forms.Label
    Friend WithEvents txtNoOS As LorviRix.TSi_TextBox
    Friend WithEvents lblExpense As System.Windows.Forms.Label
    Friend WithEvents dgvExpense As LorviRix.TSi_DataGridView
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
