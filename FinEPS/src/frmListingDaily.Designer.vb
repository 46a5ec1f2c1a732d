<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListingDaily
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
        Me.gbCriteria = New System.Windows.Forms.GroupBox
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtpStart = New LorviRix.TSi_DateTimePicker
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtpEnd = New LorviRix.TSi_DateTimePicker
        Me.btnDisplayReport = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.rptVw = New Microsoft.Reporting.WinForms.ReportViewer
        Me.gbCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCriteria
        '
        Me.gbCriteria.Controls.Add(Me.lblStart)
        Me.gbCriteria.Controls.Add(Me.dtpStart)
        Me.gbCriteria.Controls.Add(Me.lblEnd)
        Me.gbCriteria.Controls.Add(Me.dtpEnd)
        Me.gbCriteria.Location = New System.Drawing.Point(3, 3)
        Me.gbCriteria.Name = "gbCriteria"
        Me.gbCriteria.Size = New System.Drawing.Size(744, 80)
        Me.gbCriteria.TabIndex = 0
        Me.gbCriteria.TabStop = False
        Me.gbCriteria.Text = "Criteria"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(19, 24)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(55, 13)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start Date"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "dd MMM yyyy"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(90, 22)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(130, 20)
        Me.dtpStart.TabIndex = 1
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(19, 50)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(52, 13)
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "End Date"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "dd MMM yyyy"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(90, 48)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(130, 20)
        Me.dtpEnd.TabIndex = 3
        '
        'btnDisplayReport
        '
        Me.btnDisplayReport.Location = New System.Drawing.Point(753, 24)
        Me.btnDisplayReport.Name = "btnDisplayReport"
        Me.btnDisplayReport.Size = New System.Drawing.Size(111, 23)
        Me.btnDisplayReport.TabIndex = 1
        Me.btnDisplayReport.Text = "Display Report"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(753, 53)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'rptVw
        '
        Me.rptVw.Location = New System.Drawing.Point(3, 89)
        Me.rptVw.Name = "rptVw"
        Me.rptVw.Size = New System.Drawing.Size(890, 517)
        Me.rptVw.TabIndex = 3
        '
        'frmListingDaily
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(894, 608)
        Me.Controls.Add(Me.rptVw)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplayReport)
        Me.Controls.Add(Me.gbCriteria)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmListingDaily"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Market Price Listing Report"
        Me.gbCriteria.ResumeLayout(False)
        Me.gbCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As LorviRix.TSi_DateTimePicker
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As LorviRix.TSi_DateTimePicker
    Friend WithEvents btnDisplayReport As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
    Friend WithEvents rptVw As Microsoft.Reporting.WinForms.ReportViewer
End Class
