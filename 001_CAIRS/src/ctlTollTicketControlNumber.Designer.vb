<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTollTicketControlNumber
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
		Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Me.grpTicketNumber = New Infragistics.Win.Misc.UltraGroupBox()
		Me.ulblTCOGroupName = New Infragistics.Win.Misc.UltraLabel()
		Me.btnValidate = New Infragistics.Win.Misc.UltraButton()
		Me.txtControlNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
		Me.lblControlNumber = New Infragistics.Win.Misc.UltraLabel()
		CType(Me.grpTicketNumber, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpTicketNumber.SuspendLayout()
		CType(Me.txtControlNumber, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grpTicketNumber
		'
		Me.grpTicketNumber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
		Me.grpTicketNumber.Controls.Add(Me.ulblTCOGroupName)
		Me.grpTicketNumber.Controls.Add(Me.btnValidate)
		Me.grpTicketNumber.Controls.Add(Me.txtControlNumber)
		Me.grpTicketNumber.Controls.Add(Me.lblControlNumber)
		Me.grpTicketNumber.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grpTicketNumber.Location = New System.Drawing.Point(0, 0)
		Me.grpTicketNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.grpTicketNumber.Name = "grpTicketNumber"
		Me.grpTicketNumber.Size = New System.Drawing.Size(880, 35)
		Me.grpTicketNumber.TabIndex = 0
		Me.grpTicketNumber.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
		'
		'ulblTCOGroupName
		'
		Appearance25.BackColor = System.Drawing.Color.Transparent
		Appearance25.TextHAlignAsString = "Center"
		Appearance25.TextVAlignAsString = "Middle"
		Me.ulblTCOGroupName.Appearance = Appearance25
		Me.ulblTCOGroupName.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ulblTCOGroupName.Location = New System.Drawing.Point(484, 7)
		Me.ulblTCOGroupName.Name = "ulblTCOGroupName"
		Me.ulblTCOGroupName.Size = New System.Drawing.Size(393, 23)
		Me.ulblTCOGroupName.TabIndex = 3
		'
		'btnValidate
		'
		Me.btnValidate.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.btnValidate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Toolbar
		Me.btnValidate.Location = New System.Drawing.Point(372, 3)
		Me.btnValidate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.btnValidate.Name = "btnValidate"
		Me.btnValidate.Size = New System.Drawing.Size(105, 30)
		Me.btnValidate.TabIndex = 2
		Me.btnValidate.Text = "&Validate"
		'
		'txtControlNumber
		'
		Me.txtControlNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.txtControlNumber.Location = New System.Drawing.Point(143, 4)
		Me.txtControlNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.txtControlNumber.Name = "txtControlNumber"
		Me.txtControlNumber.Size = New System.Drawing.Size(222, 26)
		Me.txtControlNumber.TabIndex = 1
		'
		'lblControlNumber
		'
		Appearance26.BackColor = System.Drawing.Color.Transparent
		Appearance26.ImageHAlign = Infragistics.Win.HAlign.Right
		Appearance26.ImageVAlign = Infragistics.Win.VAlign.Middle
		Appearance26.TextHAlignAsString = "Center"
		Appearance26.TextVAlignAsString = "Middle"
		Me.lblControlNumber.Appearance = Appearance26
		Me.lblControlNumber.Dock = System.Windows.Forms.DockStyle.Left
		Me.lblControlNumber.Location = New System.Drawing.Point(2, 3)
		Me.lblControlNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.lblControlNumber.Name = "lblControlNumber"
		Me.lblControlNumber.Size = New System.Drawing.Size(134, 30)
		Me.lblControlNumber.TabIndex = 0
		Me.lblControlNumber.Text = "Control Number:"
		'
		'ctlTollTicketControlNumber
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.grpTicketNumber)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.Name = "ctlTollTicketControlNumber"
		Me.Size = New System.Drawing.Size(880, 35)
		CType(Me.grpTicketNumber, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpTicketNumber.ResumeLayout(False)
		Me.grpTicketNumber.PerformLayout()
		CType(Me.txtControlNumber, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents grpTicketNumber As Infragistics.Win.Misc.UltraGroupBox
	Friend WithEvents txtControlNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents lblControlNumber As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents btnValidate As Infragistics.Win.Misc.UltraButton
	Friend WithEvents ulblTCOGroupName As Infragistics.Win.Misc.UltraLabel

End Class
