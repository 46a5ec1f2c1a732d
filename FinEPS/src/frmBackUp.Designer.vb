<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackUp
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
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.lblCopyTo = New System.Windows.Forms.Label
        Me.txtCopyTo = New LorviRix.TSi_TextBox
        Me.btnBrowse = New LorviRix.TSi_Button
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.btnBackUp = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.gboData.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.lblCopyTo)
        Me.gboData.Controls.Add(Me.txtCopyTo)
        Me.gboData.Controls.Add(Me.btnBrowse)
        Me.gboData.Location = New System.Drawing.Point(5, 5)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(641, 104)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        '
        'lblCopyTo
        '
        Me.lblCopyTo.AutoSize = True
        Me.lblCopyTo.Location = New System.Drawing.Point(7, 37)
        Me.lblCopyTo.Name = "lblCopyTo"
        Me.lblCopyTo.Size = New System.Drawing.Size(77, 13)
        Me.lblCopyTo.TabIndex = 2
        Me.lblCopyTo.Text = "Back Up Path:"
        '
        'txtCopyTo
        '
        Me.txtCopyTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyTo.DataType = "string"
        Me.txtCopyTo.DecimalPoint = CType(0, Short)
        Me.txtCopyTo.Enabled = False
        Me.txtCopyTo.FMergeMaxLength = 10
        Me.txtCopyTo.Location = New System.Drawing.Point(87, 34)
        Me.txtCopyTo.Name = "txtCopyTo"
        Me.txtCopyTo.ReadOnly = True
        Me.txtCopyTo.Size = New System.Drawing.Size(444, 20)
        Me.txtCopyTo.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(537, 34)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnBackUp
        '
        Me.btnBackUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnBackUp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnBackUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnBackUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackUp.ForeColor = System.Drawing.Color.White
        Me.btnBackUp.Location = New System.Drawing.Point(172, 115)
        Me.btnBackUp.Name = "btnBackUp"
        Me.btnBackUp.Size = New System.Drawing.Size(75, 23)
        Me.btnBackUp.TabIndex = 1
        Me.btnBackUp.Text = "Back Up"
        Me.btnBackUp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(394, 115)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmBackUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(654, 146)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBackUp)
        Me.Controls.Add(Me.gboData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmBackUp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Back Up"
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As LorviRix.TSi_Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtCopyTo As LorviRix.TSi_TextBox
    Friend WithEvents lblCopyTo As System.Windows.Forms.Label
    Friend WithEvents btnBackUp As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
