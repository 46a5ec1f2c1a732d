<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IssueConvLSFrm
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
        Me.tcbLS = New System.Windows.Forms.TabControl
        Me.tcbBrowse = New System.Windows.Forms.TabPage
        Me.lblDGVMain = New System.Windows.Forms.Label
        Me.dgvLoanStock = New LorviRix.TSi_DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvLoanStockLS = New LorviRix.TSi_DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgvLSRed = New System.Windows.Forms.DataGridView
        Me.btnaddnew = New LorviRix.TSi_Button
        Me.btnDelete = New LorviRix.TSi_Button
        Me.btnClose = New LorviRix.TSi_Button
        Me.tcbDetail = New System.Windows.Forms.TabPage
        Me.gbo_data = New System.Windows.Forms.GroupBox
        Me.lblMain = New System.Windows.Forms.Label
        Me.txtMain = New System.Windows.Forms.TextBox
        Me.lblSub = New System.Windows.Forms.Label
        Me.cboSub = New LorviRix.TSi_ComboBox
        Me.btnAdd = New LorviRix.TSi_Button
        Me.lblType = New System.Windows.Forms.Label
        Me.txtType = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New LorviRix.TSi_DateTimePicker
        Me.lblFaceValue = New System.Windows.Forms.Label
        Me.txtFacevalue = New LorviRix.TSi_TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboRed = New System.Windows.Forms.ComboBox
        Me.lblExpiry = New System.Windows.Forms.Label
        Me.dtpExpiry = New LorviRix.TSi_DateTimePicker
        Me.lblInterest = New System.Windows.Forms.Label
        Me.txtInterest = New LorviRix.TSi_TextBox
        Me.lblPercentage = New System.Windows.Forms.Label
        Me.lblRemark = New System.Windows.Forms.Label
        Me.txtRemarks = New LorviRix.TSi_TextBox
        Me.gboRatio = New System.Windows.Forms.GroupBox
        Me.lblRatio = New System.Windows.Forms.Label
        Me.lblDefination = New System.Windows.Forms.Label
        Me.pnRatio = New System.Windows.Forms.Panel
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFaceValueLS = New System.Windows.Forms.Label
        Me.lblInto = New System.Windows.Forms.Label
        Me.lblNoOrdShare = New System.Windows.Forms.Label
        Me.dtpFrom1 = New LorviRix.TSi_DateTimePicker
        Me.dtpTo1 = New LorviRix.TSi_DateTimePicker
        Me.txtNoPS1 = New LorviRix.TSi_TextBox
        Me.txtRatio1 = New System.Windows.Forms.TextBox
        Me.txtNoOS1 = New LorviRix.TSi_TextBox
        Me.btnRemove1 = New LorviRix.TSi_Button
        Me.btnNext = New LorviRix.TSi_Button
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.tcbLS.SuspendLayout()
        Me.tcbBrowse.SuspendLayout()
        CType(Me.dgvLoanStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLoanStockLS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLSRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcbDetail.SuspendLayout()
        Me.gbo_data.SuspendLayout()
        Me.gboRatio.SuspendLayout()
        Me.pnRatio.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcbLS
        '
        Me.tcbLS.Controls.Add(Me.tcbBrowse)
        Me.tcbLS.Controls.Add(Me.tcbDetail)
        Me.tcbLS.Location = New System.Drawing.Point(5, 5)
        Me.tcbLS.Name = "tcbLS"
        Me.tcbLS.SelectedIndex = 0
        Me.tcbLS.Size = New System.Drawing.Size(732, 512)
        Me.tcbLS.TabIndex = 0
        '
        'tcbBrowse
        '
        Me.tcbBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.tcbBrowse.Controls.Add(Me.lblDGVMain)
        Me.tcbBrowse.Controls.Add(Me.dgvLoanStock)
        Me.tcbBrowse.Controls.Add(Me.Label2)
        Me.tcbBrowse.Controls.Add(Me.dgvLoanStockLS)
        Me.tcbBrowse.Controls.Add(Me.Label3)
        Me.tcbBrowse.Controls.Add(Me.dgvLSRed)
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
        Me.lblDGVMain.Text = "Convertible Loan Stock Issued"
        '
        'dgvLoanStock
        '
        Me.dgvLoanStock.AllowUserToAddRows = False
        Me.dgvLoanStock.AllowUserToDeleteRows = False
        Me.dgvLoanStock.Location = New System.Drawing.Point(5, 21)
        Me.dgvLoanStock.MultiSelect = False
        Me.dgvLoanStock.Name = "dgvLoanStock"
        Me.dgvLoanStock.ReadOnly = True
        Me.dgvLoanStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLoanStock.Size = New System.Drawing.Size(714, 220)
        Me.dgvLoanStock.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 248)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Conversion Ratio"
        '
        'dgvLoanStockLS
        '
        Me.dgvLoanStockLS.AllowUserToAddRows = False
        Me.dgvLoanStockLS.AllowUserToDeleteRows = False
        Me.dgvLoanStockLS.Location = New System.Drawing.Point(5, 264)
        Me.dgvLoanStockLS.Name = "dgvLoanStockLS"
        Me.dgvLoanStockLS.ReadOnly = True
        Me.dgvLoanStockLS.Size = New System.Drawing.Size(410, 185)
        Me.dgvLoanStockLS.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(421, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Redemption"
        '
        'dgvLSRed
        '
        Me.dgvLSRed.AllowUserToAddRows = False
        Me.dgvLSRed.AllowUserToDeleteRows = False
        Me.dgvLSRed.Location = New System.Drawing.Point(421, 264)
        Me.dgvLSRed.Name = "dgvLSRed"
        Me.dgvLSRed.ReadOnly = True
        Me.dgvLSRed.Size = New System.Drawing.Size(298, 185)
        Me.dgvLSRed.TabIndex = 3
        '
        'btnaddnew
        '
        Me.btnaddnew.Location = New System.Drawing.Point(5, 456)
        Me.btnaddnew.Name = "btnaddnew"
        Me.btnaddnew.Size = New System.Drawing.Size(75, 23)
        Me.btnaddnew.TabIndex = 4
        Me.btnaddnew.Text = "New"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(86, 456)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'tcbDetail
        '
        Me.tcbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.tcbDetail.Controls.Add(Me.gbo_data)
        Me.tcbDetail.Controls.Add(Me.gboRatio)
        Me.tcbDetail.Controls.Add(Me.btnSave)
        Me.tcbDetail.Controls.Add(Me.btnCancel)
        Me.tcbDetail.Location = New System.Drawing.Point(4, 22)
        Me.tcbDetail.Name = "tcbDetail"
        Me.tcbDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tcbDetail.Size = New System.Drawing.Size(724, 486)
        Me.tcbDetail.TabIndex = 1
        Me.tcbDetail.Text = "Convertible Loan Stock Data Entry"
        '
        'gbo_data
        '
        Me.gbo_data.Controls.Add(Me.lblMain)
        Me.gbo_data.Controls.Add(Me.txtMain)
        Me.gbo_data.Controls.Add(Me.lblSub)
        Me.gbo_data.Controls.Add(Me.cboSub)
        Me.gbo_data.Controls.Add(Me.btnAdd)
        Me.gbo_data.Controls.Add(Me.lblType)
        Me.gbo_data.Controls.Add(Me.txtType)
        Me.gbo_data.Controls.Add(Me.lblDate)
        Me.gbo_data.Controls.Add(Me.dtpDate)
        Me.gbo_data.Controls.Add(Me.lblFaceValue)
        Me.gbo_data.Controls.Add(Me.txtFacevalue)
        Me.gbo_data.Controls.Add(Me.Label4)
        Me.gbo_data.Controls.Add(Me.cboRed)
        Me.gbo_data.Controls.Add(Me.lblExpiry)
        Me.gbo_data.Controls.Add(Me.dtpExpiry)
        Me.gbo_data.Controls.Add(Me.lblInterest)
        Me.gbo_data.Controls.Add(Me.txtInterest)
        Me.gbo_data.Controls.Add(Me.lblPercentage)
        Me.gbo_data.Controls.Add(Me.lblRemark)
        Me.gbo_data.Controls.Add(Me.txtRemarks)
        Me.gbo_data.Location = New System.Drawing.Point(6, 6)
        Me.gbo_data.Name = "gbo_data"
        Me.gbo_data.Size = New System.Drawing.Size(711, 160)
        Me.gbo_data.TabIndex = 0
        Me.gbo_data.TabStop = False
        Me.gbo_data.Text = "Data Entry"
        '
        'lblMain
        '
        Me.lblMain.AutoSize = True
        Me.lblMain.Location = New System.Drawing.Point(21, 26)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Text = "Main Categories of Securities"
        '
        'txtMain
        '
        Me.txtMain.BackColor = System.Drawing.Color.White
        Me.txtMain.Enabled = False
        Me.txtMain.Location = New System.Drawing.Point(185, 23)
        Me.txtMain.Name = "txtMain"
        Me.txtMain.ReadOnly = True
        Me.txtMain.Size = New System.Drawing.Size(158, 20)
        Me.txtMain.TabStop = False
        Me.txtMain.Text = "Loan Stock"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(377, 26)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Text = "Sub Categories of Securities"
        '
        'cboSub
        '
        Me.cboSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub.FormattingEnabled = True
        Me.cboSub.Location = New System.Drawing.Point(532, 23)
        Me.cboSub.Name = "cboSub"
        Me.cboSub.Size = New System.Drawing.Size(125, 21)
        Me.cboSub.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(660, 22)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(45, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(21, 52)
        Me.lblType.Name = "lblType"
        Me.lblType.Text = "Type of Share Issue"
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.White
        Me.txtType.Enabled = False
        Me.txtType.Location = New System.Drawing.Point(185, 49)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(158, 20)
        Me.txtType.TabStop = False
        Me.txtType.Text = "Convertible"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(377, 52)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date of Issue"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd MMM yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(532, 49)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(158, 20)
        Me.dtpDate.TabIndex = 3
        '
        'lblFaceValue
        '
        Me.lblFaceValue.AutoSize = True
        Me.lblFaceValue.Location = New System.Drawing.Point(21, 78)
        Me.lblFaceValue.Name = "lblFaceValue"
        Me.lblFaceValue.Text = "Face Value"
        '
        'txtFacevalue
        '
        Me.txtFacevalue.DataType = "Decimal"
        Me.txtFacevalue.DecimalPoint = 2
        Me.txtFacevalue.FMergeMaxLength = 13
        Me.txtFacevalue.Location = New System.Drawing.Point(185, 75)
        Me.txtFacevalue.MaxLength = 20
        Me.txtFacevalue.Name = "txtFacevalue"
        Me.txtFacevalue.Size = New System.Drawing.Size(158, 20)
        Me.txtFacevalue.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(377, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Redeemable"
        '
        'cboRed
        '
        Me.cboRed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRed.FormattingEnabled = True
        Me.cboRed.Items.AddRange(New Object() {"", "Yes", "No"})
        Me.cboRed.Location = New System.Drawing.Point(532, 75)
        Me.cboRed.Name = "cboRed"
        Me.cboRed.Size = New System.Drawing.Size(158, 21)
        Me.cboRed.TabIndex = 6
        '
        'lblExpiry
        '
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.Location = New System.Drawing.Point(21, 104)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Text = "Expiry Date"
        '
        'dtpExpiry
        '
        Me.dtpExpiry.CustomFormat = "dd MMM yyyy"
        Me.dtpExpiry.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiry.Location = New System.Drawing.Point(185, 101)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.Size = New System.Drawing.Size(158, 20)
        Me.dtpExpiry.TabIndex = 7
        '
        'lblInterest
        '
        Me.lblInterest.AutoSize = True
        Me.lblInterest.Location = New System.Drawing.Point(377, 104)
        Me.lblInterest.Name = "lblInterest"
        Me.lblInterest.Text = "Interest Rate"
        '
        'txtInterest
        '
        Me.txtInterest.DataType = "Decimal"
        Me.txtInterest.DecimalPoint = 2
        Me.txtInterest.FMergeMaxLength = 6
        Me.txtInterest.Location = New System.Drawing.Point(532, 101)
        Me.txtInterest.MaxLength = 20
        Me.txtInterest.Name = "txtInterest"
        Me.txtInterest.Size = New System.Drawing.Size(140, 20)
        Me.txtInterest.TabIndex = 8
        '
        'lblPercentage
        '
        Me.lblPercentage.AutoSize = True
        Me.lblPercentage.Location = New System.Drawing.Point(675, 104)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.Text = "%"
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(21, 130)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.DataType = "String"
        Me.txtRemarks.FMergeMaxLength = 255
        Me.txtRemarks.Location = New System.Drawing.Point(185, 127)
        Me.txtRemarks.MaxLength = 255
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(505, 20)
        Me.txtRemarks.TabIndex = 9
        '
        'gboRatio
        '
        Me.gboRatio.Controls.Add(Me.lblRatio)
        Me.gboRatio.Controls.Add(Me.lblDefination)
        Me.gboRatio.Controls.Add(Me.pnRatio)
        Me.gboRatio.Controls.Add(Me.btnNext)
        Me.gboRatio.Location = New System.Drawing.Point(6, 170)
        Me.gboRatio.Name = "gboRatio"
        Me.gboRatio.Size = New System.Drawing.Size(711, 275)
        Me.gboRatio.TabIndex = 1
        Me.gboRatio.TabStop = False
        Me.gboRatio.Text = "Conversion"
        '
        'lblRatio
        '
        Me.lblRatio.AutoSize = True
        Me.lblRatio.Location = New System.Drawing.Point(21, 20)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Text = "Conversion Period and Ratio"
        '
        'lblDefination
        '
        Me.lblDefination.AutoSize = True
        Me.lblDefination.Location = New System.Drawing.Point(200, 20)
        Me.lblDefination.Name = "lblDefination"
        Me.lblDefination.Text = "(Nominal Value of Loan Stock converted into No. of Ordinary Shares)"
        '
        'pnRatio
        '
        Me.pnRatio.Controls.Add(Me.lblFrom)
        Me.pnRatio.Controls.Add(Me.lblTo)
        Me.pnRatio.Controls.Add(Me.lblFaceValueLS)
        Me.pnRatio.Controls.Add(Me.lblInto)
        Me.pnRatio.Controls.Add(Me.lblNoOrdShare)
        Me.pnRatio.Controls.Add(Me.dtpFrom1)
        Me.pnRatio.Controls.Add(Me.dtpTo1)
        Me.pnRatio.Controls.Add(Me.txtNoPS1)
        Me.pnRatio.Controls.Add(Me.txtRatio1)
        Me.pnRatio.Controls.Add(Me.txtNoOS1)
        Me.pnRatio.Controls.Add(Me.btnRemove1)
        Me.pnRatio.Location = New System.Drawing.Point(6, 40)
        Me.pnRatio.Name = "pnRatio"
        Me.pnRatio.Size = New System.Drawing.Size(699, 195)
        Me.pnRatio.TabIndex = 0
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(11, 10)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(127, 10)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        '
        'lblFaceValueLS
        '
        Me.lblFaceValueLS.AutoSize = True
        Me.lblFaceValueLS.Location = New System.Drawing.Point(241, 10)
        Me.lblFaceValueLS.Name = "lblFaceValueLS"
        Me.lblFaceValueLS.Text = "Nominal Value of Loan Stock"
        '
        'lblInto
        '
        Me.lblInto.AutoSize = True
        Me.lblInto.Location = New System.Drawing.Point(363, 36)
        Me.lblInto.Name = "lblInto"
        Me.lblInto.Text = "into"
        '
        'lblNoOrdShare
        '
        Me.lblNoOrdShare.AutoSize = True
        Me.lblNoOrdShare.Location = New System.Drawing.Point(434, 10)
        Me.lblNoOrdShare.Name = "lblNoOrdShare"
        Me.lblNoOrdShare.Text = "No. of Ord Shares"
        '
        'dtpFrom1
        '
        Me.dtpFrom1.Enabled = False
        Me.dtpFrom1.Location = New System.Drawing.Point(11, 33)
        Me.dtpFrom1.Name = "dtpFrom1"
        Me.dtpFrom1.Size = New System.Drawing.Size(110, 20)
        Me.dtpFrom1.TabIndex = 1
        '
        'dtpTo1
        '
        Me.dtpTo1.Location = New System.Drawing.Point(127, 33)
        Me.dtpTo1.Name = "dtpTo1"
        Me.dtpTo1.Size = New System.Drawing.Size(110, 20)
        Me.dtpTo1.TabIndex = 2
        '
        'txtNoPS1
        '
        Me.txtNoPS1.DataType = "decimal"
        Me.txtNoPS1.DecimalPoint = 2
        Me.txtNoPS1.FMergeMaxLength = 11
        Me.txtNoPS1.Location = New System.Drawing.Point(241, 33)
        Me.txtNoPS1.MaxLength = 20
        Me.txtNoPS1.Name = "txtNoPS1"
        Me.txtNoPS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoPS1.TabIndex = 3
        '
        'txtRatio1
        '
        Me.txtRatio1.Location = New System.Drawing.Point(363, 33)
        Me.txtRatio1.Name = "txtRatio1"
        Me.txtRatio1.Size = New System.Drawing.Size(50, 20)
        Me.txtRatio1.Visible = False
        '
        'txtNoOS1
        '
        Me.txtNoOS1.DataType = "decimal"
        Me.txtNoOS1.DecimalPoint = 6
        Me.txtNoOS1.FMergeMaxLength = 11
        Me.txtNoOS1.Location = New System.Drawing.Point(434, 33)
        Me.txtNoOS1.MaxLength = 35
        Me.txtNoOS1.Name = "txtNoOS1"
        Me.txtNoOS1.Size = New System.Drawing.Size(100, 20)
        Me.txtNoOS1.TabIndex = 4
        '
        'btnRemove1
        '
        Me.btnRemove1.Location = New System.Drawing.Point(551, 33)
        Me.btnRemove1.Name = "btnRemove1"
        Me.btnRemove1.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove1.Text = "Remove"
        Me.btnRemove1.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(6, 243)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(193, 454)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(436, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'IssueConvLSFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(738, 520)
        Me.Controls.Add(Me.tcbLS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "IssueConvLSFrm"
        Me.Text = "Issue of Convertible Loan Stock"
        Me.tcbLS.ResumeLayout(False)
        Me.tcbBrowse.ResumeLayout(False)
        Me.tcbBrowse.PerformLayout()
        CType(Me.dgvLoanStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLoanStockLS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLSRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcbDetail.ResumeLayout(False)
        Me.gbo_data.ResumeLayout(False)
        Me.gbo_data.PerformLayout()
        Me.gboRatio.ResumeLayout(False)
        Me.gboRatio.PerformLayout()
        Me.pnRatio.ResumeLayout(False)
        Me.pnRatio.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbo_data As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lblFaceValue As System.Windows.Forms.Label
    Friend WithEvents txtMain As System.Windows.Forms.TextBox
    Friend WithEvents gboRatio As System.Windows.Forms.GroupBox
    Friend WithEvents pnRatio As System.Windows.Forms.Panel
    Friend WithEvents lblFaceValueLS As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents lblNoOrdShare As System.Windows.Forms.Label
    Friend WithEvents lblInto As System.Windows.Forms.Label
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents tcbLS As System.Windows.Forms.TabControl
    Friend WithEvents tcbBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tcbDetail As System.Windows.Forms.TabPage
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents dgvLoanStock As LorviRix.TSi_DataGridView
    Friend WithEvents btnDelete As LorviRix.TSi_Button
    Friend WithEvents btnAdd As LorviRix.TSi_Button
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents txtFacevalue As LorviRix.TSi_TextBox
    Friend WithEvents btnNext As LorviRix.TSi_Button
    Friend WithEvents txtNoPS1 As LorviRix.TSi_TextBox
    Friend WithEvents txtNoOS1 As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDGVMain As System.Windows.Forms.Label
    Friend WithEvents dgvLoanStockLS As LorviRix.TSi_DataGridView
    Friend WithEvents btnRemove1 As LorviRix.TSi_Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvLSRed As System.Windows.Forms.DataGridView
    Friend WithEvents cboRed As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRatio1 As System.Windows.Forms.TextBox
    Friend WithEvents btnaddnew As LorviRix.TSi_Button
    Friend WithEvents btnClose As LorviRix.TSi_Button
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As LorviRix.TSi_TextBox
    Friend WithEvents lblDefination As System.Windows.Forms.Label
    Friend WithEvents txtInterest As LorviRix.TSi_TextBox
    Friend WithEvents lblInterest As System.Windows.Forms.Label
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents dtpExpiry As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpDate As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpFrom1 As LorviRix.TSi_DateTimePicker
    Friend WithEvents dtpTo1 As LorviRix.TSi_DateTimePicker
End Class
