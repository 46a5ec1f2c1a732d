<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtherListingRptLoading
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
        Me.DralaNorLoad = New DralaNorControls.DralaNorLoad()
        Me.lblText = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.pnMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnMain
        '
        Me.pnMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnMain.Controls.Add(Me.DralaNorLoad)
        Me.pnMain.Controls.Add(Me.lblText)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(444, 100)
        Me.pnMain.TabIndex = 0
        '
        'DralaNorLoad
        '
        Me.DralaNorLoad.ActiveSegmentColour = System.Drawing.Color.DarkBlue
        Me.DralaNorLoad.BehindTransistionSegmentIsActive = False
        Me.DralaNorLoad.Location = New System.Drawing.Point(25, 9)
        Me.DralaNorLoad.Name = "DralaNorLoad"
        Me.DralaNorLoad.Size = New System.Drawing.Size(86, 81)
        Me.DralaNorLoad.TabIndex = 5
        Me.DralaNorLoad.TransistionSegment = 10
        Me.DralaNorLoad.TransistionSegmentColour = System.Drawing.Color.RoyalBlue
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblText.Location = New System.Drawing.Point(154, 48)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(263, 42)
        Me.lblText.TabIndex = 4
        Me.lblText.Text = "Loading Data."
        '
        'Timer
        '
        '
        'frmOtherListingRptLoading
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 100)
        Me.Controls.Add(Me.pnMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmOtherListingRptLoading"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOtherListingRptLoading"
        Me.pnMain.ResumeLayout(False)
        Me.pnMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents DralaNorLoad As DralaNorControls.DralaNorLoad
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
End Class
