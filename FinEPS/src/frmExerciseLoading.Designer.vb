<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExerciseLoading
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
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnMain = New System.Windows.Forms.Panel
        Me.FMergeLoad = New FMergeControls.FMergeLoad
        Me.lblText = New System.Windows.Forms.Label
        Me.pnMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'pnMain
        '
        Me.pnMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnMain.Controls.Add(Me.lblText)
        Me.pnMain.Controls.Add(Me.FMergeLoad)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(425, 102)
        Me.pnMain.TabIndex = 0
        '
        'FMergeLoad
        '
        Me.FMergeLoad.ActiveSegmentColour = System.Drawing.Color.DarkBlue
        Me.FMergeLoad.BehindTransistionSegmentIsActive = False
        Me.FMergeLoad.Location = New System.Drawing.Point(16, 10)
        Me.FMergeLoad.Name = "FMergeLoad"
        Me.FMergeLoad.Size = New System.Drawing.Size(86, 81)
        Me.FMergeLoad.TabIndex = 4
        Me.FMergeLoad.TransistionSegment = CType(4, Short)
        Me.FMergeLoad.TransistionSegmentColour = System.Drawing.Color.RoyalBlue
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblText.Location = New System.Drawing.Point(157, 49)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(263, 42)
        Me.lblText.TabIndex = 5
        Me.lblText.Text = "Loading Data."
        '
        'frmExerciseLoading
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(425, 102)
        Me.Controls.Add(Me.pnMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmExerciseLoading"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exercise Loading"
        Me.pnMain.ResumeLayout(False)
        Me.pnMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents FMergeLoad As FMergeControls.FMergeLoad
    Friend WithEvents lblText As System.Windows.Forms.Label
End Class
