<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchConnectionDetails
    Inherits CAIRSDetailsFormBase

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
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.amcConnection = New AddModifyDisplayControl()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.cboScriptToRun = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(509, 481)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(428, 481)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 0
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'amcConnection
        '
        Me.amcConnection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amcConnection.BackColor = System.Drawing.Color.White
        Me.amcConnection.Caption = "Switch Connection"
        Me.amcConnection.DisplayData = Nothing
        Me.amcConnection.HasChanges = False
        Me.amcConnection.Location = New System.Drawing.Point(0, 0)
        Me.amcConnection.ModelState = Nothing
        Me.amcConnection.Name = "amcConnection"
        Me.amcConnection.Size = New System.Drawing.Size(596, 475)
        Me.amcConnection.TabIndex = 25
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestConnection.Location = New System.Drawing.Point(191, 481)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(98, 23)
        Me.btnTestConnection.TabIndex = 26
        Me.btnTestConnection.Text = "Test Connection"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        Me.btnTestConnection.Visible = False
        '
        'cboScriptToRun
        '
        Me.cboScriptToRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboScriptToRun.FormattingEnabled = True
        Me.cboScriptToRun.Location = New System.Drawing.Point(12, 483)
        Me.cboScriptToRun.Name = "cboScriptToRun"
        Me.cboScriptToRun.Size = New System.Drawing.Size(173, 21)
        Me.cboScriptToRun.TabIndex = 27
        Me.cboScriptToRun.Visible = False
        '
        'Frm_SwitchConnectionDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 511)
        Me.Controls.Add(Me.cboScriptToRun)
        Me.Controls.Add(Me.amcConnection)
        Me.Controls.Add(Me.btnTestConnection)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CancelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_SwitchConnectionDetails"
        Me.Text = "Switch Connection Details"
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents amcConnection As AddModifyDisplayControl
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents cboScriptToRun As System.Windows.Forms.ComboBox
End Class
