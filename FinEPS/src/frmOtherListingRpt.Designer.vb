<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtherListingRpt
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
        Me.gbReportType = New System.Windows.Forms.GroupBox
        Me.rbtnTransaction = New LorviRix.TSi_RadioButton
        Me.rbtnConversion = New LorviRix.TSi_RadioButton
        Me.rbtnIssuance = New LorviRix.TSi_RadioButton
        Me.rbtnSetup = New LorviRix.TSi_RadioButton
        Me.gbCriteria = New System.Windows.Forms.GroupBox
        Me.cboSub = New LorviRix.TSi_ComboBox
        Me.lblSub = New System.Windows.Forms.Label
        Me.cboFiscalYear = New LorviRix.TSi_ComboBox
        Me.lblFiscalYear = New System.Windows.Forms.Label
        Me.cboReport = New LorviRix.TSi_ComboBox
        Me.lblReport = New System.Windows.Forms.Label
        Me.btnDisplayReport = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.rptVw = New Microsoft.Reporting.WinForms.ReportViewer
        Me.gbReportType.SuspendLayout()
        Me.gbCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbReportType
        '
        Me.gbReportType.Controls.Add(Me.rbtnTransaction)
        Me.gbReportType.Controls.Add(Me.rbtnConversion)
        Me.gbReportType.Controls.Add(Me.rbtnIssuance)
        Me.gbReportType.Controls.Add(Me.rbtnSetup)
        Me.gbReportType.Location = New System.Drawing.Point(3, 3)
        Me.gbReportType.Name = "gbReportType"
        Me.gbReportType.Size = New System.Drawing.Size(116, 109)
        Me.gbReportType.TabIndex = 0
        Me.gbReportType.TabStop = False
        Me.gbReportType.Text = "Report Type"
        '
        'rbtnTransaction
        '
        Me.rbtnTransaction.AutoSize = True
        Me.rbtnTransaction.Location = New System.Drawing.Point(9, 88)
        Me.rbtnTransaction.Name = "rbtnTransaction"
        Me.rbtnTransaction.Size = New System.Drawing.Size(81, 17)
        Me.rbtnTransaction.TabIndex = 4
        Me.rbtnTransaction.TabStop = True
        Me.rbtnTransaction.Text = "Transaction"
        Me.rbtnTransaction.UseVisualStyleBackColor = True
        '
        'rbtnConversion
        '
        Me.rbtnConversion.AutoSize = True
        Me.rbtnConversion.Location = New System.Drawing.Point(9, 65)
        Me.rbtnConversion.Name = "rbtnConversion"
        Me.rbtnConversion.Size = New System.Drawing.Size(78, 17)
        Me.rbtnConversion.TabIndex = 3
        Me.rbtnConversion.TabStop = True
        Me.rbtnConversion.Text = "Conversion"
        Me.rbtnConversion.UseVisualStyleBackColor = True
        '
        'rbtnIssuance
        '
        Me.rbtnIssuance.AutoSize = True
        Me.rbtnIssuance.Location = New System.Drawing.Point(9, 42)
        Me.rbtnIssuance.Name = "rbtnIssuance"
        Me.rbtnIssuance.Size = New System.Drawing.Size(68, 17)
        Me.rbtnIssuance.TabIndex = 2
        Me.rbtnIssuance.TabStop = True
        Me.rbtnIssuance.Text = "Issuance"
        Me.rbtnIssuance.UseVisualStyleBackColor = True
        '
        'rbtnSetup
        '
        Me.rbtnSetup.AutoSize = True
        Me.rbtnSetup.Location = New System.Drawing.Point(9, 19)
        Me.rbtnSetup.Name = "rbtnSetup"
        Me.rbtnSetup.Size = New System.Drawing.Size(53, 17)
        Me.rbtnSetup.TabIndex = 1
        Me.rbtnSetup.TabStop = True
        Me.rbtnSetup.Text = "Setup"
        Me.rbtnSetup.UseVisualStyleBackColor = True
        '
        'gbCriteria
        '
        Me.gbCriteria.Controls.Add(Me.cboSub)
        Me.gbCriteria.Controls.Add(Me.lblSub)
        Me.gbCriteria.Controls.Add(Me.cboFiscalYear)
        Me.gbCriteria.Controls.Add(Me.lblFiscalYear)
        Me.gbCriteria.Controls.Add(Me.cboReport)
        Me.gbCriteria.Controls.Add(Me.lblReport)
        Me.gbCriteria.Location = New System.Drawing.Point(125, 3)
        Me.gbCriteria.Name = "gbCriteria"
        Me.gbCriteria.Size = New System.Drawing.Size(622, 109)
        Me.gbCriteria.TabIndex = 1
        Me.gbCriteria.TabStop = False
        Me.gbCriteria.Text = "Criteria"
        '
        'cboSub
        '
        Me.cboSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub.FormattingEnabled = True
        Me.cboSub.Location = New System.Drawing.Point(449, 63)
        Me.cboSub.Name = "cboSub"
        Me.cboSub.Size = New System.Drawing.Size(140, 21)
        Me.cboSub.TabIndex = 7
        Me.cboSub.Visible = False
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(368, 63)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(71, 13)
        Me.lblSub.TabIndex = 4
        Me.lblSub.Text = "Sub Category"
        Me.lblSub.Visible = False
        '
        'cboFiscalYear
        '
        Me.cboFiscalYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiscalYear.FormattingEnabled = True
        Me.cboFiscalYear.Location = New System.Drawing.Point(448, 33)
        Me.cboFiscalYear.Name = "cboFiscalYear"
        Me.cboFiscalYear.Size = New System.Drawing.Size(141, 21)
        Me.cboFiscalYear.TabIndex = 6
        Me.cboFiscalYear.Visible = False
        '
        'lblFiscalYear
        '
        Me.lblFiscalYear.AutoSize = True
        Me.lblFiscalYear.Location = New System.Drawing.Point(368, 34)
        Me.lblFiscalYear.Name = "lblFiscalYear"
        Me.lblFiscalYear.Size = New System.Drawing.Size(74, 13)
        Me.lblFiscalYear.TabIndex = 2
        Me.lblFiscalYear.Text = "Financial Year"
        Me.lblFiscalYear.Visible = False
        '
        'cboReport
        '
        Me.cboReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReport.FormattingEnabled = True
        Me.cboReport.Location = New System.Drawing.Point(64, 31)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.Size = New System.Drawing.Size(289, 21)
        Me.cboReport.TabIndex = 5
        Me.cboReport.Visible = False
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.Location = New System.Drawing.Point(19, 33)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(39, 13)
        Me.lblReport.TabIndex = 0
        Me.lblReport.Text = "Report"
        Me.lblReport.Visible = False
        '
        'btnDisplayReport
        '
        Me.btnDisplayReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnDisplayReport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnDisplayReport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnDisplayReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisplayReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisplayReport.ForeColor = System.Drawing.Color.White
        Me.btnDisplayReport.Location = New System.Drawing.Point(753, 37)
        Me.btnDisplayReport.Name = "btnDisplayReport"
        Me.btnDisplayReport.Size = New System.Drawing.Size(111, 23)
        Me.btnDisplayReport.TabIndex = 8
        Me.btnDisplayReport.Text = "Display Report"
        Me.btnDisplayReport.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(753, 66)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rptVw
        '
        Me.rptVw.Location = New System.Drawing.Point(3, 116)
        Me.rptVw.Name = "rptVw"
        Me.rptVw.Size = New System.Drawing.Size(890, 490)
        Me.rptVw.TabIndex = 10
        '
        'frmOtherListingRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(894, 608)
        Me.Controls.Add(Me.rptVw)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplayReport)
        Me.Controls.Add(Me.gbCriteria)
        Me.Controls.Add(Me.gbReportType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOtherListingRpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FinEPS Other Listing Report"
        Me.gbReportType.ResumeLayout(False)
        Me.gbReportType.PerformLayout()
        Me.gbCriteria.ResumeLayout(False)
        Me.gbCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbReportType As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnTransaction As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnConversion As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnIssuance As LorviRix.TSi_RadioButton
    Friend WithEvents rbtnSetup As LorviRix.TSi_RadioButton
    Friend WithEvents gbCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents lblFiscalYear As System.Windows.Forms.Label
    Friend WithEvents cboReport As LorviRix.TSi_ComboBox
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboFiscalYear As LorviRix.TSi_ComboBox
    Friend WithEvents btnDisplayReport As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents rptVw As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents cboSub As LorviRix.TSi_ComboBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
End Class
