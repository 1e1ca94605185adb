<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAssociationSetSelector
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
        Me.lblSwitch = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cbxAssocSet = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblSwitch
        '
        Me.lblSwitch.AutoSize = True
        Me.lblSwitch.Location = New System.Drawing.Point(21, 15)
        Me.lblSwitch.Name = "lblSwitch"
        Me.lblSwitch.Size = New System.Drawing.Size(26, 13)
        Me.lblSwitch.TabIndex = 0
        Me.lblSwitch.Text = "Set:"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(124, 39)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 23)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "&Select"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(205, 39)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "C&ancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cbxAssocSet
        '
        Me.cbxAssocSet.FormattingEnabled = True
        Me.cbxAssocSet.Location = New System.Drawing.Point(77, 12)
        Me.cbxAssocSet.Name = "cbxAssocSet"
        Me.cbxAssocSet.Size = New System.Drawing.Size(203, 21)
        Me.cbxAssocSet.TabIndex = 4
        '
        'FrmAssociationSetSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 69)
        Me.Controls.Add(Me.cbxAssocSet)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.lblSwitch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmAssociationSetSelector"
        Me.Text = " Select an Association Set"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSwitch As Windows.Forms.Label
    Friend WithEvents btnSelect As Windows.Forms.Button
    Friend WithEvents btnCancel As Windows.Forms.Button
    Friend WithEvents cbxAssocSet As Windows.Forms.ComboBox
End Class
