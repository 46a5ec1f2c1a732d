<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEPSRestore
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
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.txtLocation = New LorviRix.TSi_TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.btnBrowse = New LorviRix.TSi_Button
        Me.lblSelect = New System.Windows.Forms.Label
        Me.txtSelectLocation = New LorviRix.TSi_TextBox
        Me.btnSelectBrowse = New LorviRix.TSi_Button
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.btnOK = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.gboData.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog
        '
        '
        'txtLocation
        '
        Me.txtLocation.BackColor = System.Drawing.Color.White
        Me.txtLocation.DataType = "string"
        Me.txtLocation.DecimalPoint = CType(0, Short)
        Me.txtLocation.Enabled = False
        Me.txtLocation.FMergeMaxLength = 10
        Me.txtLocation.Location = New System.Drawing.Point(10, 41)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(717, 20)
        Me.txtLocation.TabIndex = 0
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(7, 25)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(103, 13)
        Me.lblLocation.TabIndex = 1
        Me.lblLocation.Text = "Back up file location"
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(733, 41)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.Location = New System.Drawing.Point(7, 81)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(220, 13)
        Me.lblSelect.TabIndex = 3
        Me.lblSelect.Text = "Please specify the location for your company."
        Me.lblSelect.Visible = False
        '
        'txtSelectLocation
        '
        Me.txtSelectLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectLocation.DataType = "string"
        Me.txtSelectLocation.DecimalPoint = CType(0, Short)
        Me.txtSelectLocation.Enabled = False
        Me.txtSelectLocation.FMergeMaxLength = 10
        Me.txtSelectLocation.Location = New System.Drawing.Point(10, 98)
        Me.txtSelectLocation.Name = "txtSelectLocation"
        Me.txtSelectLocation.ReadOnly = True
        Me.txtSelectLocation.Size = New System.Drawing.Size(716, 20)
        Me.txtSelectLocation.TabIndex = 4
        Me.txtSelectLocation.Visible = False
        '
        'btnSelectBrowse
        '
        Me.btnSelectBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnSelectBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnSelectBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSelectBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectBrowse.ForeColor = System.Drawing.Color.White
        Me.btnSelectBrowse.Location = New System.Drawing.Point(733, 98)
        Me.btnSelectBrowse.Name = "btnSelectBrowse"
        Me.btnSelectBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectBrowse.TabIndex = 5
        Me.btnSelectBrowse.Text = "Browse"
        Me.btnSelectBrowse.UseVisualStyleBackColor = True
        Me.btnSelectBrowse.Visible = False
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.btnSelectBrowse)
        Me.gboData.Controls.Add(Me.txtSelectLocation)
        Me.gboData.Controls.Add(Me.lblSelect)
        Me.gboData.Controls.Add(Me.btnBrowse)
        Me.gboData.Controls.Add(Me.lblLocation)
        Me.gboData.Controls.Add(Me.txtLocation)
        Me.gboData.Location = New System.Drawing.Point(5, 5)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(819, 159)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnOK.Enabled = False
        Me.btnOK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(295, 170)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(462, 170)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEPSRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(836, 204)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmEPSRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Company"
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtLocation As LorviRix.TSi_TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As LorviRix.TSi_Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents txtSelectLocation As LorviRix.TSi_TextBox
    Friend WithEvents btnSelectBrowse As LorviRix.TSi_Button
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
