Partial Class FrmTdmToVoipBase
    Inherits CAIRSBaseForm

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
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chxMoveEquipment = New System.Windows.Forms.CheckBox()
        Me.chxCopyBillingInfo = New System.Windows.Forms.CheckBox()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnCanc = New System.Windows.Forms.Button()
        Me.chxCopyFacilities = New System.Windows.Forms.CheckBox()
        Me.lblSwitchList = New System.Windows.Forms.Label()
        Me.cbxSwitchList = New System.Windows.Forms.ComboBox()
        Me.cbxAssocSet = New System.Windows.Forms.ComboBox()
        Me.chxExistingSet = New System.Windows.Forms.CheckBox()
        Me.lblVoipNumber = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.chxMoveEquipment)
        Me.UltraGroupBox1.Controls.Add(Me.chxCopyBillingInfo)
        Me.UltraGroupBox1.Controls.Add(Me.txtNumber)
        Me.UltraGroupBox1.Controls.Add(Me.btnConvert)
        Me.UltraGroupBox1.Controls.Add(Me.btnCanc)
        Me.UltraGroupBox1.Controls.Add(Me.chxCopyFacilities)
        Me.UltraGroupBox1.Controls.Add(Me.lblSwitchList)
        Me.UltraGroupBox1.Controls.Add(Me.cbxSwitchList)
        Me.UltraGroupBox1.Controls.Add(Me.cbxAssocSet)
        Me.UltraGroupBox1.Controls.Add(Me.chxExistingSet)
        Me.UltraGroupBox1.Controls.Add(Me.lblVoipNumber)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(374, 318)
        Me.UltraGroupBox1.TabIndex = 6
        Me.UltraGroupBox1.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'chxMoveEquipment
        '
        Me.chxMoveEquipment.AutoSize = True
        Me.chxMoveEquipment.BackColor = System.Drawing.Color.Transparent
        Me.chxMoveEquipment.Enabled = False
        Me.chxMoveEquipment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxMoveEquipment.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxMoveEquipment.Location = New System.Drawing.Point(34, 214)
        Me.chxMoveEquipment.Name = "chxMoveEquipment"
        Me.chxMoveEquipment.Size = New System.Drawing.Size(175, 17)
        Me.chxMoveEquipment.TabIndex = 3
        Me.chxMoveEquipment.Text = "Move Equipment Information"
        Me.chxMoveEquipment.UseVisualStyleBackColor = False
        '
        'chxCopyBillingInfo
        '
        Me.chxCopyBillingInfo.AutoSize = True
        Me.chxCopyBillingInfo.BackColor = System.Drawing.Color.Transparent
        Me.chxCopyBillingInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxCopyBillingInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxCopyBillingInfo.Location = New System.Drawing.Point(34, 191)
        Me.chxCopyBillingInfo.Name = "chxCopyBillingInfo"
        Me.chxCopyBillingInfo.Size = New System.Drawing.Size(150, 17)
        Me.chxCopyBillingInfo.TabIndex = 3
        Me.chxCopyBillingInfo.Text = "Copy Billing Information"
        Me.chxCopyBillingInfo.UseVisualStyleBackColor = False
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(140, 98)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(212, 22)
        Me.txtNumber.TabIndex = 4
        '
        'btnConvert
        '
        Me.btnConvert.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConvert.Location = New System.Drawing.Point(220, 269)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(132, 32)
        Me.btnConvert.TabIndex = 3
        Me.btnConvert.Text = "Convert to New Set"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'btnCanc
        '
        Me.btnCanc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCanc.Location = New System.Drawing.Point(34, 269)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(132, 32)
        Me.btnCanc.TabIndex = 4
        Me.btnCanc.Text = "Cancel"
        Me.btnCanc.UseVisualStyleBackColor = True
        '
        'chxCopyFacilities
        '
        Me.chxCopyFacilities.AutoSize = True
        Me.chxCopyFacilities.BackColor = System.Drawing.Color.Transparent
        Me.chxCopyFacilities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxCopyFacilities.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxCopyFacilities.Location = New System.Drawing.Point(34, 168)
        Me.chxCopyFacilities.Name = "chxCopyFacilities"
        Me.chxCopyFacilities.Size = New System.Drawing.Size(175, 17)
        Me.chxCopyFacilities.TabIndex = 3
        Me.chxCopyFacilities.Text = "Convert Facilities Information"
        Me.chxCopyFacilities.UseVisualStyleBackColor = False
        '
        'lblSwitchList
        '
        Me.lblSwitchList.AutoSize = True
        Me.lblSwitchList.BackColor = System.Drawing.Color.Transparent
        Me.lblSwitchList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwitchList.Location = New System.Drawing.Point(31, 33)
        Me.lblSwitchList.Name = "lblSwitchList"
        Me.lblSwitchList.Size = New System.Drawing.Size(67, 13)
        Me.lblSwitchList.TabIndex = 1
        Me.lblSwitchList.Text = "Voip Switch"
        '
        'cbxSwitchList
        '
        Me.cbxSwitchList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSwitchList.FormattingEnabled = True
        Me.cbxSwitchList.Location = New System.Drawing.Point(140, 25)
        Me.cbxSwitchList.Name = "cbxSwitchList"
        Me.cbxSwitchList.Size = New System.Drawing.Size(212, 21)
        Me.cbxSwitchList.TabIndex = 0
        '
        'cbxAssocSet
        '
        Me.cbxAssocSet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxAssocSet.FormattingEnabled = True
        Me.cbxAssocSet.Location = New System.Drawing.Point(140, 62)
        Me.cbxAssocSet.Name = "cbxAssocSet"
        Me.cbxAssocSet.Size = New System.Drawing.Size(212, 21)
        Me.cbxAssocSet.TabIndex = 0
        '
        'chxExistingSet
        '
        Me.chxExistingSet.AutoSize = True
        Me.chxExistingSet.BackColor = System.Drawing.Color.Transparent
        Me.chxExistingSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxExistingSet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxExistingSet.Location = New System.Drawing.Point(34, 145)
        Me.chxExistingSet.Name = "chxExistingSet"
        Me.chxExistingSet.Size = New System.Drawing.Size(140, 17)
        Me.chxExistingSet.TabIndex = 3
        Me.chxExistingSet.Text = "Convert to Existing Set"
        Me.chxExistingSet.UseVisualStyleBackColor = False
        '
        'lblVoipNumber
        '
        Me.lblVoipNumber.AutoSize = True
        Me.lblVoipNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblVoipNumber.Enabled = False
        Me.lblVoipNumber.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoipNumber.Location = New System.Drawing.Point(31, 105)
        Me.lblVoipNumber.Name = "lblVoipNumber"
        Me.lblVoipNumber.Size = New System.Drawing.Size(74, 13)
        Me.lblVoipNumber.TabIndex = 1
        Me.lblVoipNumber.Text = "Voip Number"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Association Set"
        '
        'FrmTdmToVoipBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 318)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.MinimizeBox = False
        Me.Name = "FrmTdmToVoipBase"
        Me.Text = "TDM to Voip"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbxSwitchList As System.Windows.Forms.ComboBox
    Friend WithEvents chxExistingSet As System.Windows.Forms.CheckBox
    Friend WithEvents lblSwitchList As System.Windows.Forms.Label
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnCanc As System.Windows.Forms.Button
    Friend WithEvents chxCopyBillingInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chxCopyFacilities As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblVoipNumber As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxAssocSet As System.Windows.Forms.ComboBox
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chxMoveEquipment As System.Windows.Forms.CheckBox
End Class
