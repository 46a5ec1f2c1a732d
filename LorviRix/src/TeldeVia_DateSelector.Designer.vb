Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeldeVia_DateSelector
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
        Me.cmdPrevYear = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.cmdNextYear = New System.Windows.Forms.Button
        Me.mthDayPicker = New System.Windows.Forms.MonthCalendar
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrevYear
        '
        Me.cmdPrevYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrevYear.Location = New System.Drawing.Point(5, 1)
        Me.cmdPrevYear.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdPrevYear.Name = "cmdPrevYear"
        Me.cmdPrevYear.Size = New System.Drawing.Size(23, 18)
        Me.cmdPrevYear.TabIndex = 5
        Me.cmdPrevYear.Text = "<"
        Me.cmdPrevYear.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.Panel2.Controls.Add(Me.txtYear)
        Me.Panel2.Controls.Add(Me.cmdPrevYear)
        Me.Panel2.Controls.Add(Me.cmdNextYear)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(178, 21)
        Me.Panel2.TabIndex = 18
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYear.ForeColor = System.Drawing.Color.White
        Me.txtYear.Location = New System.Drawing.Point(67, 3)
        Me.txtYear.Margin = New System.Windows.Forms.Padding(2)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(40, 16)
        Me.txtYear.TabIndex = 7
        '
        'cmdNextYear
        '
        Me.cmdNextYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNextYear.Location = New System.Drawing.Point(150, 1)
        Me.cmdNextYear.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdNextYear.Name = "cmdNextYear"
        Me.cmdNextYear.Size = New System.Drawing.Size(23, 18)
        Me.cmdNextYear.TabIndex = 6
        Me.cmdNextYear.Text = ">"
        Me.cmdNextYear.UseVisualStyleBackColor = True
        '
        'mthDayPicker
        '
        Me.mthDayPicker.Location = New System.Drawing.Point(0, 19)
        Me.mthDayPicker.Margin = New System.Windows.Forms.Padding(6)
        Me.mthDayPicker.MaxSelectionCount = 1
        Me.mthDayPicker.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.mthDayPicker.Name = "mthDayPicker"
        Me.mthDayPicker.TabIndex = 15
        Me.mthDayPicker.TodayDate = New Date(2006, 8, 1, 0, 0, 0, 0)
        '
        'TeldeVia_DateSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(176, 174)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.mthDayPicker)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "TeldeVia_DateSelector"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPrevYear As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdNextYear As System.Windows.Forms.Button
    Friend WithEvents mthDayPicker As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
End Class
