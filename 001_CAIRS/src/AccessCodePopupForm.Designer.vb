<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccessCodePopupForm
    Inherits CAIRSPopupForm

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
        Me.AccessCodeLabel = New System.Windows.Forms.Label()
        Me.ReenterAccessLabel = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ReenterAccessCodeTextBox = New System.Windows.Forms.TextBox()
        Me.AccessCodeTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'AccessCodeLabel
        '
        Me.AccessCodeLabel.AutoSize = True
        Me.AccessCodeLabel.Location = New System.Drawing.Point(3, 15)
        Me.AccessCodeLabel.Name = "AccessCodeLabel"
        Me.AccessCodeLabel.Size = New System.Drawing.Size(69, 13)
        Me.AccessCodeLabel.TabIndex = 0
        Me.AccessCodeLabel.Text = "Access code"
        '
        'ReenterAccessLabel
        '
        Me.ReenterAccessLabel.AutoSize = True
        Me.ReenterAccessLabel.Location = New System.Drawing.Point(3, 41)
        Me.ReenterAccessLabel.Name = "ReenterAccessLabel"
        Me.ReenterAccessLabel.Size = New System.Drawing.Size(109, 13)
        Me.ReenterAccessLabel.TabIndex = 1
        Me.ReenterAccessLabel.Text = "Reenter access code"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(134, 64)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(215, 64)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ReenterAccessCodeTextBox
        '
        Me.ReenterAccessCodeTextBox.Location = New System.Drawing.Point(118, 38)
        Me.ReenterAccessCodeTextBox.Name = "ReenterAccessCodeTextBox"
        Me.ReenterAccessCodeTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ReenterAccessCodeTextBox.Size = New System.Drawing.Size(172, 20)
        Me.ReenterAccessCodeTextBox.TabIndex = 1
        '
        'AccessCodeTextBox
        '
        Me.AccessCodeTextBox.Location = New System.Drawing.Point(118, 12)
        Me.AccessCodeTextBox.Name = "AccessCodeTextBox"
        Me.AccessCodeTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.AccessCodeTextBox.Size = New System.Drawing.Size(172, 20)
        Me.AccessCodeTextBox.TabIndex = 0
        '
        'AccessCodePopupForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        DirectCast(Me, System.Windows.Forms.Form).CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(299, 95)
        Me.Controls.Add(Me.AccessCodeTextBox)
        Me.Controls.Add(Me.ReenterAccessCodeTextBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ReenterAccessLabel)
        Me.Controls.Add(Me.AccessCodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AccessCodePopupForm"
        Me.Text = "Switch Connection Access Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AccessCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ReenterAccessLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ReenterAccessCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AccessCodeTextBox As System.Windows.Forms.TextBox

End Class
