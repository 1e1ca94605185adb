<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTdmToVoipConfirmation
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
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnCanc = New System.Windows.Forms.Button()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblAssocSet = New System.Windows.Forms.Label()
        Me.chxEquipment = New System.Windows.Forms.CheckBox()
        Me.chxBilling = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chxExistingSet = New System.Windows.Forms.CheckBox()
        Me.chxFacilitiesConvert = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblToSwitch = New System.Windows.Forms.Label()
        Me.lblToNumber = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblFromSwitch = New System.Windows.Forms.Label()
        Me.lblFromNumber = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.Location = New System.Drawing.Point(205, 451)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(132, 32)
        Me.btnContinue.TabIndex = 3
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnCanc
        '
        Me.btnCanc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCanc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCanc.Location = New System.Drawing.Point(19, 451)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(132, 32)
        Me.btnCanc.TabIndex = 4
        Me.btnCanc.Text = "Cancel"
        Me.btnCanc.UseVisualStyleBackColor = True
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.GroupBox3)
        Me.UltraGroupBox1.Controls.Add(Me.GroupBox2)
        Me.UltraGroupBox1.Controls.Add(Me.GroupBox1)
        Me.UltraGroupBox1.Controls.Add(Me.Label6)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Controls.Add(Me.btnContinue)
        Me.UltraGroupBox1.Controls.Add(Me.btnCanc)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(374, 501)
        Me.UltraGroupBox1.TabIndex = 6
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblAssocSet)
        Me.GroupBox3.Controls.Add(Me.chxEquipment)
        Me.GroupBox3.Controls.Add(Me.chxBilling)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.chxExistingSet)
        Me.GroupBox3.Controls.Add(Me.chxFacilitiesConvert)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 216)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(350, 156)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Conversion Options"
        '
        'lblAssocSet
        '
        Me.lblAssocSet.AutoSize = True
        Me.lblAssocSet.BackColor = System.Drawing.Color.Transparent
        Me.lblAssocSet.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssocSet.Location = New System.Drawing.Point(110, 31)
        Me.lblAssocSet.Name = "lblAssocSet"
        Me.lblAssocSet.Size = New System.Drawing.Size(101, 15)
        Me.lblAssocSet.TabIndex = 5
        Me.lblAssocSet.Text = "ASSOCIATIONSET"
        '
        'chxEquipment
        '
        Me.chxEquipment.AutoSize = True
        Me.chxEquipment.Enabled = False
        Me.chxEquipment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxEquipment.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxEquipment.Location = New System.Drawing.Point(19, 131)
        Me.chxEquipment.Name = "chxEquipment"
        Me.chxEquipment.Size = New System.Drawing.Size(179, 17)
        Me.chxEquipment.TabIndex = 0
        Me.chxEquipment.Text = "MOVE Equipment Information"
        Me.chxEquipment.UseVisualStyleBackColor = True
        '
        'chxBilling
        '
        Me.chxBilling.AutoSize = True
        Me.chxBilling.Enabled = False
        Me.chxBilling.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxBilling.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxBilling.Location = New System.Drawing.Point(19, 108)
        Me.chxBilling.Name = "chxBilling"
        Me.chxBilling.Size = New System.Drawing.Size(177, 17)
        Me.chxBilling.TabIndex = 0
        Me.chxBilling.Text = "COPY Accounting Information"
        Me.chxBilling.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Association Set:"
        '
        'chxExistingSet
        '
        Me.chxExistingSet.AutoSize = True
        Me.chxExistingSet.Enabled = False
        Me.chxExistingSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxExistingSet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxExistingSet.Location = New System.Drawing.Point(19, 62)
        Me.chxExistingSet.Name = "chxExistingSet"
        Me.chxExistingSet.Size = New System.Drawing.Size(182, 17)
        Me.chxExistingSet.TabIndex = 0
        Me.chxExistingSet.Text = "Converting to Existing VoIP Set"
        Me.chxExistingSet.UseVisualStyleBackColor = True
        '
        'chxFacilitiesConvert
        '
        Me.chxFacilitiesConvert.AutoSize = True
        Me.chxFacilitiesConvert.Enabled = False
        Me.chxFacilitiesConvert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chxFacilitiesConvert.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chxFacilitiesConvert.Location = New System.Drawing.Point(19, 85)
        Me.chxFacilitiesConvert.Name = "chxFacilitiesConvert"
        Me.chxFacilitiesConvert.Size = New System.Drawing.Size(229, 17)
        Me.chxFacilitiesConvert.TabIndex = 0
        Me.chxFacilitiesConvert.Text = "COPY Location/Connectivity information"
        Me.chxFacilitiesConvert.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblToSwitch)
        Me.GroupBox2.Controls.Add(Me.lblToNumber)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 81)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "To Switch"
        '
        'lblToSwitch
        '
        Me.lblToSwitch.AutoSize = True
        Me.lblToSwitch.BackColor = System.Drawing.Color.Transparent
        Me.lblToSwitch.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToSwitch.Location = New System.Drawing.Point(109, 30)
        Me.lblToSwitch.Name = "lblToSwitch"
        Me.lblToSwitch.Size = New System.Drawing.Size(65, 15)
        Me.lblToSwitch.TabIndex = 5
        Me.lblToSwitch.Text = "TOSWITCH"
        '
        'lblToNumber
        '
        Me.lblToNumber.AutoSize = True
        Me.lblToNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblToNumber.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToNumber.Location = New System.Drawing.Point(109, 57)
        Me.lblToNumber.Name = "lblToNumber"
        Me.lblToNumber.Size = New System.Drawing.Size(88, 15)
        Me.lblToNumber.TabIndex = 5
        Me.lblToNumber.Text = "FROMNUMBER"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Switch Name:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "VoIP Number:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblFromSwitch)
        Me.GroupBox1.Controls.Add(Me.lblFromNumber)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 81)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "From Switch"
        '
        'lblFromSwitch
        '
        Me.lblFromSwitch.AutoSize = True
        Me.lblFromSwitch.BackColor = System.Drawing.Color.Transparent
        Me.lblFromSwitch.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromSwitch.Location = New System.Drawing.Point(108, 31)
        Me.lblFromSwitch.Name = "lblFromSwitch"
        Me.lblFromSwitch.Size = New System.Drawing.Size(83, 15)
        Me.lblFromSwitch.TabIndex = 5
        Me.lblFromSwitch.Text = "FROMSWITCH"
        '
        'lblFromNumber
        '
        Me.lblFromNumber.AutoSize = True
        Me.lblFromNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblFromNumber.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromNumber.Location = New System.Drawing.Point(108, 58)
        Me.lblFromNumber.Name = "lblFromNumber"
        Me.lblFromNumber.Size = New System.Drawing.Size(88, 15)
        Me.lblFromNumber.TabIndex = 5
        Me.lblFromNumber.Text = "FROMNUMBER"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Switch Name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "TDM Number:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(50, 402)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(253, 28)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Would you like to proceed?"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(53, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(271, 28)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Converting from TDM to VoIP"
        '
        'FrmTdmToVoipConfirmation
        '
        Me.AcceptButton = Me.btnContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCanc
        Me.ClientSize = New System.Drawing.Size(374, 501)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.MinimizeBox = False
        Me.Name = "FrmTdmToVoipConfirmation"
        Me.Text = "TDM to Voip Confirmation"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnCanc As System.Windows.Forms.Button
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chxBilling As System.Windows.Forms.CheckBox
    Friend WithEvents chxFacilitiesConvert As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblToSwitch As System.Windows.Forms.Label
    Friend WithEvents lblToNumber As System.Windows.Forms.Label
    Friend WithEvents lblFromSwitch As System.Windows.Forms.Label
    Friend WithEvents lblFromNumber As System.Windows.Forms.Label
    Friend WithEvents chxExistingSet As System.Windows.Forms.CheckBox
    Friend WithEvents lblAssocSet As System.Windows.Forms.Label
    Friend WithEvents chxEquipment As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
