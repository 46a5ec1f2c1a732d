<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompany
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
        Me.gboData = New System.Windows.Forms.GroupBox
        Me.txtFax = New LorviRix.TSi_TextBox
        Me.txtTelephone = New LorviRix.TSi_TextBox
        Me.txtState = New LorviRix.TSi_TextBox
        Me.txtPostcode = New LorviRix.TSi_TextBox
        Me.txtAddress3 = New LorviRix.TSi_TextBox
        Me.txtAddress2 = New LorviRix.TSi_TextBox
        Me.txtAddress1 = New LorviRix.TSi_TextBox
        Me.txtExercutive = New LorviRix.TSi_TextBox
        Me.txtAccountant = New LorviRix.TSi_TextBox
        Me.txtNo = New LorviRix.TSi_TextBox
        Me.txtName = New LorviRix.TSi_TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblExercutive = New System.Windows.Forms.Label
        Me.lblAccountant = New System.Windows.Forms.Label
        Me.lblNo = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.btnSave = New LorviRix.TSi_Button
        Me.btnCancel = New LorviRix.TSi_Button
        Me.gboData.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboData
        '
        Me.gboData.Controls.Add(Me.txtFax)
        Me.gboData.Controls.Add(Me.txtTelephone)
        Me.gboData.Controls.Add(Me.txtState)
        Me.gboData.Controls.Add(Me.txtPostcode)
        Me.gboData.Controls.Add(Me.txtAddress3)
        Me.gboData.Controls.Add(Me.txtAddress2)
        Me.gboData.Controls.Add(Me.txtAddress1)
        Me.gboData.Controls.Add(Me.txtExercutive)
        Me.gboData.Controls.Add(Me.txtAccountant)
        Me.gboData.Controls.Add(Me.txtNo)
        Me.gboData.Controls.Add(Me.txtName)
        Me.gboData.Controls.Add(Me.lblFax)
        Me.gboData.Controls.Add(Me.lblTelephone)
        Me.gboData.Controls.Add(Me.lblState)
        Me.gboData.Controls.Add(Me.lblPostCode)
        Me.gboData.Controls.Add(Me.lblAddress)
        Me.gboData.Controls.Add(Me.lblExercutive)
        Me.gboData.Controls.Add(Me.lblAccountant)
        Me.gboData.Controls.Add(Me.lblNo)
        Me.gboData.Controls.Add(Me.lblName)
        Me.gboData.Location = New System.Drawing.Point(5, 5)
        Me.gboData.Name = "gboData"
        Me.gboData.Size = New System.Drawing.Size(536, 386)
        Me.gboData.TabIndex = 0
        Me.gboData.TabStop = False
        Me.gboData.Text = "Company Profile"
        '
        'txtFax
        '
        Me.txtFax.DataType = "string"
        Me.txtFax.DecimalPoint = CType(0, Short)
        Me.txtFax.FMergeMaxLength = 15
        Me.txtFax.Location = New System.Drawing.Point(157, 348)
        Me.txtFax.MaxLength = 30
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(122, 20)
        Me.txtFax.TabIndex = 11
        '
        'txtTelephone
        '
        Me.txtTelephone.DataType = "string"
        Me.txtTelephone.DecimalPoint = CType(0, Short)
        Me.txtTelephone.FMergeMaxLength = 15
        Me.txtTelephone.Location = New System.Drawing.Point(157, 316)
        Me.txtTelephone.MaxLength = 30
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(122, 20)
        Me.txtTelephone.TabIndex = 10
        '
        'txtState
        '
        Me.txtState.DataType = "string"
        Me.txtState.DecimalPoint = CType(0, Short)
        Me.txtState.FMergeMaxLength = 25
        Me.txtState.Location = New System.Drawing.Point(157, 284)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(190, 20)
        Me.txtState.TabIndex = 9
        '
        'txtPostcode
        '
        Me.txtPostcode.DataType = "string"
        Me.txtPostcode.DecimalPoint = CType(0, Short)
        Me.txtPostcode.FMergeMaxLength = 5
        Me.txtPostcode.Location = New System.Drawing.Point(157, 252)
        Me.txtPostcode.MaxLength = 10
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(74, 20)
        Me.txtPostcode.TabIndex = 8
        '
        'txtAddress3
        '
        Me.txtAddress3.DataType = "string"
        Me.txtAddress3.DecimalPoint = CType(0, Short)
        Me.txtAddress3.FMergeMaxLength = 50
        Me.txtAddress3.Location = New System.Drawing.Point(157, 220)
        Me.txtAddress3.MaxLength = 100
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.Size = New System.Drawing.Size(333, 20)
        Me.txtAddress3.TabIndex = 7
        '
        'txtAddress2
        '
        Me.txtAddress2.DataType = "string"
        Me.txtAddress2.DecimalPoint = CType(0, Short)
        Me.txtAddress2.FMergeMaxLength = 50
        Me.txtAddress2.Location = New System.Drawing.Point(157, 188)
        Me.txtAddress2.MaxLength = 100
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(333, 20)
        Me.txtAddress2.TabIndex = 6
        '
        'txtAddress1
        '
        Me.txtAddress1.DataType = "string"
        Me.txtAddress1.DecimalPoint = CType(0, Short)
        Me.txtAddress1.FMergeMaxLength = 50
        Me.txtAddress1.Location = New System.Drawing.Point(157, 156)
        Me.txtAddress1.MaxLength = 100
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(333, 20)
        Me.txtAddress1.TabIndex = 5
        '
        'txtExercutive
        '
        Me.txtExercutive.DataType = "string"
        Me.txtExercutive.DecimalPoint = CType(0, Short)
        Me.txtExercutive.FMergeMaxLength = 30
        Me.txtExercutive.Location = New System.Drawing.Point(157, 124)
        Me.txtExercutive.MaxLength = 60
        Me.txtExercutive.Name = "txtExercutive"
        Me.txtExercutive.Size = New System.Drawing.Size(242, 20)
        Me.txtExercutive.TabIndex = 4
        '
        'txtAccountant
        '
        Me.txtAccountant.DataType = "string"
        Me.txtAccountant.DecimalPoint = CType(0, Short)
        Me.txtAccountant.FMergeMaxLength = 30
        Me.txtAccountant.Location = New System.Drawing.Point(157, 92)
        Me.txtAccountant.MaxLength = 60
        Me.txtAccountant.Name = "txtAccountant"
        Me.txtAccountant.Size = New System.Drawing.Size(242, 20)
        Me.txtAccountant.TabIndex = 3
        '
        'txtNo
        '
        Me.txtNo.DataType = "string"
        Me.txtNo.DecimalPoint = CType(0, Short)
        Me.txtNo.FMergeMaxLength = 20
        Me.txtNo.Location = New System.Drawing.Point(157, 60)
        Me.txtNo.MaxLength = 25
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(122, 20)
        Me.txtNo.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.DataType = "string"
        Me.txtName.DecimalPoint = CType(0, Short)
        Me.txtName.FMergeMaxLength = 50
        Me.txtName.Location = New System.Drawing.Point(157, 28)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(333, 20)
        Me.txtName.TabIndex = 1
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(16, 348)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(41, 13)
        Me.lblFax.TabIndex = 8
        Me.lblFax.Text = "Fax No"
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.Location = New System.Drawing.Point(16, 316)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(75, 13)
        Me.lblTelephone.TabIndex = 7
        Me.lblTelephone.Text = "Telephone No"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(16, 284)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(32, 13)
        Me.lblState.TabIndex = 6
        Me.lblState.Text = "State"
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Location = New System.Drawing.Point(16, 252)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(52, 13)
        Me.lblPostCode.TabIndex = 5
        Me.lblPostCode.Text = "Postcode"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(16, 156)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(45, 13)
        Me.lblAddress.TabIndex = 4
        Me.lblAddress.Text = "Address"
        '
        'lblExercutive
        '
        Me.lblExercutive.AutoSize = True
        Me.lblExercutive.Location = New System.Drawing.Point(16, 124)
        Me.lblExercutive.Name = "lblExercutive"
        Me.lblExercutive.Size = New System.Drawing.Size(97, 13)
        Me.lblExercutive.TabIndex = 3
        Me.lblExercutive.Text = "Account Executive"
        '
        'lblAccountant
        '
        Me.lblAccountant.AutoSize = True
        Me.lblAccountant.Location = New System.Drawing.Point(16, 92)
        Me.lblAccountant.Name = "lblAccountant"
        Me.lblAccountant.Size = New System.Drawing.Size(109, 13)
        Me.lblAccountant.TabIndex = 2
        Me.lblAccountant.Text = "Accountant in charge"
        '
        'lblNo
        '
        Me.lblNo.AutoSize = True
        Me.lblNo.Location = New System.Drawing.Point(16, 60)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(68, 13)
        Me.lblNo.TabIndex = 1
        Me.lblNo.Text = "Company No"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(16, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(82, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Company Name"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(161, 398)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(308, 398)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(545, 426)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gboData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmCompany"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Profile"
        Me.gboData.ResumeLayout(False)
        Me.gboData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboData As System.Windows.Forms.GroupBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblAccountant As System.Windows.Forms.Label
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblExercutive As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtFax As LorviRix.TSi_TextBox
    Friend WithEvents txtTelephone As LorviRix.TSi_TextBox
    Friend WithEvents txtState As LorviRix.TSi_TextBox
    Friend WithEvents txtPostcode As LorviRix.TSi_TextBox
    Friend WithEvents txtAddress3 As LorviRix.TSi_TextBox
    Friend WithEvents txtAddress2 As LorviRix.TSi_TextBox
    Friend WithEvents txtAddress1 As LorviRix.TSi_TextBox
    Friend WithEvents txtExercutive As LorviRix.TSi_TextBox
    Friend WithEvents txtAccountant As LorviRix.TSi_TextBox
    Friend WithEvents txtNo As LorviRix.TSi_TextBox
    Friend WithEvents txtName As LorviRix.TSi_TextBox
    Friend WithEvents btnSave As LorviRix.TSi_Button
    Friend WithEvents btnCancel As LorviRix.TSi_Button
End Class
