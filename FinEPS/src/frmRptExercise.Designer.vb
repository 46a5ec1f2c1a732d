<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptExercise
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
        Me.gbReportType = New System.Windows.Forms.GroupBox
        Me.rdbYearToDate = New LorviRix.TSi_RadioButton
        Me.rdbYearly = New LorviRix.TSi_RadioButton
        Me.rdbQuarter = New LorviRix.TSi_RadioButton
        Me.rdbMonth = New LorviRix.TSi_RadioButton
        Me.gbSecurities = New System.Windows.Forms.GroupBox
        Me.rdbOption = New LorviRix.TSi_RadioButton
        Me.rdbWarrant = New LorviRix.TSi_RadioButton
        Me.gbCriteria = New System.Windows.Forms.GroupBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.CbYear = New LorviRix.TSi_ComboBox
        Me.lblQuarter = New System.Windows.Forms.Label
        Me.cbQuarter = New LorviRix.TSi_ComboBox
        Me.lblMonth = New System.Windows.Forms.Label
        Me.cbMonth = New LorviRix.TSi_ComboBox
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.cuStartDate = New System.Windows.Forms.TextBox
        Me.cuEndDate = New System.Windows.Forms.TextBox
        Me.cuReportDate = New System.Windows.Forms.TextBox
        Me.lblCorrespond = New System.Windows.Forms.Label
        Me.coStartDate = New System.Windows.Forms.TextBox
        Me.coEndDate = New System.Windows.Forms.TextBox
        Me.coReportDate = New System.Windows.Forms.TextBox
        Me.btnDisplayReport = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.rptVw = New Microsoft.Reporting.WinForms.ReportViewer
        Me.gbReportType.SuspendLayout()
        Me.gbSecurities.SuspendLayout()
        Me.gbCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbReportType
        '
        Me.gbReportType.Controls.Add(Me.rdbYearToDate)
        Me.gbReportType.Controls.Add(Me.rdbYearly)
        Me.gbReportType.Controls.Add(Me.rdbQuarter)
        Me.gbReportType.Controls.Add(Me.rdbMonth)
        Me.gbReportType.Location = New System.Drawing.Point(3, 3)
        Me.gbReportType.Name = "gbReportType"
        Me.gbReportType.Size = New System.Drawing.Size(150, 109)
        Me.gbReportType.TabIndex = 0
        Me.gbReportType.TabStop = False
        Me.gbReportType.Text = "Report Type"
        '
        'rdbYearToDate
        '
        Me.rdbYearToDate.AutoSize = True
        Me.rdbYearToDate.Location = New System.Drawing.Point(9, 19)
        Me.rdbYearToDate.Name = "rdbYearToDate"
        Me.rdbYearToDate.TabIndex = 1
        Me.rdbYearToDate.Text = "Year to Date Report"
        '
        'rdbYearly
        '
        Me.rdbYearly.AutoSize = True
        Me.rdbYearly.Location = New System.Drawing.Point(9, 42)
        Me.rdbYearly.Name = "rdbYearly"
        Me.rdbYearly.TabIndex = 2
        Me.rdbYearly.Text = "Yearly Basis Report"
        '
        'rdbQuarter
        '
        Me.rdbQuarter.AutoSize = True
        Me.rdbQuarter.Location = New System.Drawing.Point(9, 65)
        Me.rdbQuarter.Name = "rdbQuarter"
        Me.rdbQuarter.TabIndex = 3
        Me.rdbQuarter.Text = "Quarterly Report"
        '
        'rdbMonth
        '
        Me.rdbMonth.AutoSize = True
        Me.rdbMonth.Location = New System.Drawing.Point(9, 88)
        Me.rdbMonth.Name = "rdbMonth"
        Me.rdbMonth.TabIndex = 4
        Me.rdbMonth.Text = "Monthly Report"
        '
        'gbSecurities
        '
        Me.gbSecurities.Controls.Add(Me.rdbOption)
        Me.gbSecurities.Controls.Add(Me.rdbWarrant)
        Me.gbSecurities.Location = New System.Drawing.Point(159, 3)
        Me.gbSecurities.Name = "gbSecurities"
        Me.gbSecurities.Size = New System.Drawing.Size(100, 109)
        Me.gbSecurities.TabIndex = 5
        Me.gbSecurities.TabStop = False
        Me.gbSecurities.Text = "Securities"
        '
        'rdbOption
        '
        Me.rdbOption.AutoSize = True
        Me.rdbOption.Location = New System.Drawing.Point(9, 19)
        Me.rdbOption.Name = "rdbOption"
        Me.rdbOption.TabIndex = 6
        Me.rdbOption.Text = "Option"
        '
        'rdbWarrant
        '
        Me.rdbWarrant.AutoSize = True
        Me.rdbWarrant.Location = New System.Drawing.Point(9, 42)
        Me.rdbWarrant.Name = "rdbWarrant"
        Me.rdbWarrant.TabIndex = 7
        Me.rdbWarrant.Text = "Warrant"
        '
        'gbCriteria
        '
        Me.gbCriteria.Controls.Add(Me.lblYear)
        Me.gbCriteria.Controls.Add(Me.CbYear)
        Me.gbCriteria.Controls.Add(Me.lblQuarter)
        Me.gbCriteria.Controls.Add(Me.cbQuarter)
        Me.gbCriteria.Controls.Add(Me.lblMonth)
        Me.gbCriteria.Controls.Add(Me.cbMonth)
        Me.gbCriteria.Controls.Add(Me.lblCurrent)
        Me.gbCriteria.Controls.Add(Me.cuStartDate)
        Me.gbCriteria.Controls.Add(Me.cuEndDate)
        Me.gbCriteria.Controls.Add(Me.cuReportDate)
        Me.gbCriteria.Controls.Add(Me.lblCorrespond)
        Me.gbCriteria.Controls.Add(Me.coStartDate)
        Me.gbCriteria.Controls.Add(Me.coEndDate)
        Me.gbCriteria.Controls.Add(Me.coReportDate)
        Me.gbCriteria.Location = New System.Drawing.Point(265, 3)
        Me.gbCriteria.Name = "gbCriteria"
        Me.gbCriteria.Size = New System.Drawing.Size(482, 109)
        Me.gbCriteria.TabIndex = 8
        Me.gbCriteria.TabStop = False
        Me.gbCriteria.Text = "Criteria"
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(10, 22)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Text = "Financial Year"
        '
        'CbYear
        '
        Me.CbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbYear.FormattingEnabled = True
        Me.CbYear.Location = New System.Drawing.Point(125, 19)
        Me.CbYear.Name = "CbYear"
        Me.CbYear.Size = New System.Drawing.Size(110, 21)
        Me.CbYear.TabIndex = 9
        '
        'lblQuarter
        '
        Me.lblQuarter.AutoSize = True
        Me.lblQuarter.Location = New System.Drawing.Point(245, 22)
        Me.lblQuarter.Name = "lblQuarter"
        Me.lblQuarter.Text = "Quarter"
        Me.lblQuarter.Visible = False
        '
        'cbQuarter
        '
        Me.cbQuarter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQuarter.FormattingEnabled = True
        Me.cbQuarter.Location = New System.Drawing.Point(295, 19)
        Me.cbQuarter.Name = "cbQuarter"
        Me.cbQuarter.Size = New System.Drawing.Size(175, 21)
        Me.cbQuarter.TabIndex = 10
        Me.cbQuarter.Visible = False
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.Location = New System.Drawing.Point(245, 22)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Text = "Month"
        Me.lblMonth.Visible = False
        '
        'cbMonth
        '
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.FormattingEnabled = True
        Me.cbMonth.Location = New System.Drawing.Point(295, 19)
        Me.cbMonth.Name = "cbMonth"
        Me.cbMonth.Size = New System.Drawing.Size(175, 21)
        Me.cbMonth.TabIndex = 11
        Me.cbMonth.Visible = False
        '
        'lblCurrent
        '
        Me.lblCurrent.AutoSize = True
        Me.lblCurrent.Location = New System.Drawing.Point(10, 52)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Text = "Current Period"
        '
        'cuStartDate
        '
        Me.cuStartDate.BackColor = System.Drawing.Color.White
        Me.cuStartDate.Location = New System.Drawing.Point(125, 49)
        Me.cuStartDate.Name = "cuStartDate"
        Me.cuStartDate.ReadOnly = True
        Me.cuStartDate.Size = New System.Drawing.Size(110, 20)
        Me.cuStartDate.TabStop = False
        '
        'cuEndDate
        '
        Me.cuEndDate.BackColor = System.Drawing.Color.White
        Me.cuEndDate.Location = New System.Drawing.Point(240, 49)
        Me.cuEndDate.Name = "cuEndDate"
        Me.cuEndDate.ReadOnly = True
        Me.cuEndDate.Size = New System.Drawing.Size(110, 20)
        Me.cuEndDate.TabStop = False
        '
        'cuReportDate
        '
        Me.cuReportDate.BackColor = System.Drawing.Color.White
        Me.cuReportDate.Location = New System.Drawing.Point(355, 49)
        Me.cuReportDate.Name = "cuReportDate"
        Me.cuReportDate.ReadOnly = True
        Me.cuReportDate.Size = New System.Drawing.Size(110, 20)
        Me.cuReportDate.TabStop = False
        '
        'lblCorrespond
        '
        Me.lblCorrespond.AutoSize = True
        Me.lblCorrespond.Location = New System.Drawing.Point(10, 80)
        Me.lblCorrespond.Name = "lblCorrespond"
        Me.lblCorrespond.Text = "Corresponding Period"
        '
        'coStartDate
        '
        Me.coStartDate.BackColor = System.Drawing.Color.White
        Me.coStartDate.Location = New System.Drawing.Point(125, 77)
        Me.coStartDate.Name = "coStartDate"
        Me.coStartDate.ReadOnly = True
        Me.coStartDate.Size = New System.Drawing.Size(110, 20)
        Me.coStartDate.TabStop = False
        '
        'coEndDate
        '
        Me.coEndDate.BackColor = System.Drawing.Color.White
        Me.coEndDate.Location = New System.Drawing.Point(240, 77)
        Me.coEndDate.Name = "coEndDate"
        Me.coEndDate.ReadOnly = True
        Me.coEndDate.Size = New System.Drawing.Size(110, 20)
        Me.coEndDate.TabStop = False
        '
        'coReportDate
        '
        Me.coReportDate.BackColor = System.Drawing.Color.White
        Me.coReportDate.Location = New System.Drawing.Point(355, 77)
        Me.coReportDate.Name = "coReportDate"
        Me.coReportDate.ReadOnly = True
        Me.coReportDate.Size = New System.Drawing.Size(110, 20)
        Me.coReportDate.TabStop = False
        '
        'btnDisplayReport
        '
        Me.btnDisplayReport.Location = New System.Drawing.Point(753, 37)
        Me.btnDisplayReport.Name = "btnDisplayReport"
        Me.btnDisplayReport.Size = New System.Drawing.Size(111, 23)
        Me.btnDisplayReport.TabIndex = 12
        Me.btnDisplayReport.Text = "Display Report"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(753, 66)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'rptVw
        '
        Me.rptVw.Enabled = False
        Me.rptVw.Location = New System.Drawing.Point(3, 116)
        Me.rptVw.Name = "rptVw"
        Me.rptVw.Size = New System.Drawing.Size(888, 490)
        Me.rptVw.TabIndex = 14
        '
        'frmRptExercise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(894, 608)
        Me.Controls.Add(Me.rptVw)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplayReport)
        Me.Controls.Add(Me.gbCriteria)
        Me.Controls.Add(Me.gbSecurities)
        Me.Controls.Add(Me.gbReportType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmRptExercise"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Details of Option/Warrant Exercise"
        Me.gbReportType.ResumeLayout(False)
        Me.gbReportType.PerformLayout()
        Me.gbSecurities.ResumeLayout(False)
        Me.gbSecurities.PerformLayout()
        Me.gbCriteria.ResumeLayout(False)
        Me.gbCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbReportType As System.Windows.Forms.GroupBox
    Friend WithEvents rdbYearToDate As LorviRix.TSi_RadioButton
    Friend WithEvents rdbYearly As LorviRix.TSi_RadioButton
    Friend WithEvents rdbQuarter As LorviRix.TSi_RadioButton
    Friend WithEvents rdbMonth As LorviRix.TSi_RadioButton
    Friend WithEvents gbSecurities As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOption As LorviRix.TSi_RadioButton
    Friend WithEvents rdbWarrant As LorviRix.TSi_RadioButton
    Friend WithEvents gbCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents CbYear As LorviRix.TSi_ComboBox
    Friend WithEvents lblQuarter As System.Windows.Forms.Label
    Friend WithEvents cbQuarter As LorviRix.TSi_ComboBox
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents cbMonth As LorviRix.TSi_ComboBox
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents cuStartDate As System.Windows.Forms.TextBox
    Friend WithEvents cuEndDate As System.Windows.Forms.TextBox
    Friend WithEvents cuReportDate As System.Windows.Forms.TextBox
    Friend WithEvents lblCorrespond As System.Windows.Forms.Label
    Friend WithEvents coStartDate As System.Windows.Forms.TextBox
    Friend WithEvents coEndDate As System.Windows.Forms.TextBox
    Friend WithEvents coReportDate As System.Windows.Forms.TextBox
    Friend WithEvents btnDisplayReport As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents rptVw As Microsoft.Reporting.WinForms.ReportViewer
End Class
