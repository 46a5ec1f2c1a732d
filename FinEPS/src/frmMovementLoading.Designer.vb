<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMovementLoading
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
        Me.components = New System.ComponentModel.Container()
        Me.pnMain = New System.Windows.Forms.Panel()
        Me.FMergeLoad = New FMergeControls.FMergeLoad()
        Me.lblText = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnMain
        '
        Me.pnMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnMain.Controls.Add(Me.FMergeLoad)
        Me.pnMain.Controls.Add(Me.lblText)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(444, 100)
        Me.pnMain.TabIndex = 0
        '
        'FMergeLoad
        '
        Me.FMergeLoad.ActiveSegmentColour = System.Drawing.Color.DarkBlue
        Me.FMergeLoad.BehindTransistionSegmentIsActive = False
        Me.FMergeLoad.Location = New System.Drawing.Point(34, 12)
        Me.FMergeLoad.Name = "FMergeLoad"
        Me.FMergeLoad.Size = New System.Drawing.Size(86, 81)
        Me.FMergeLoad.TabIndex = 3
        Me.FMergeLoad.TransistionSegment = 11
        Me.FMergeLoad.TransistionSegmentColour = System.Drawing.Color.RoyalBlue
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblText.Location = New System.Drawing.Point(163, 51)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(263, 42)
        Me.lblText.TabIndex = 2
        Me.lblText.Text = "Loading Data."
        '
        'frmMovementLoading
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 100)
        Me.Controls.Add(Me.pnMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmMovementLoading"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movement Loading"
        Me.pnMain.ResumeLayout(False)
        Me.pnMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents FMergeLoad As FMergeControls.FMergeLoad
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
