<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchScriptDialog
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSwitchScriptDialog))
        Me.btnSkip = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnContinue = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnRunUnattended = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ScriptParameters1 = New CAIRS.ScriptParameters
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnWebRequest = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.Location = New System.Drawing.Point(657, 470)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(75, 23)
        Me.btnSkip.TabIndex = 0
        Me.btnSkip.Text = "&Skip"
        Me.btnSkip.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(370, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "The following information will be sent to the switch. Do you want to continue?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.Location = New System.Drawing.Point(576, 470)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(75, 23)
        Me.btnContinue.TabIndex = 0
        Me.btnContinue.Text = "&Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(738, 470)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "C&ancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRunUnattended
        '
        Me.btnRunUnattended.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunUnattended.Location = New System.Drawing.Point(475, 470)
        Me.btnRunUnattended.Name = "btnRunUnattended"
        Me.btnRunUnattended.Size = New System.Drawing.Size(95, 23)
        Me.btnRunUnattended.TabIndex = 4
        Me.btnRunUnattended.Text = "&Run Unattended"
        Me.btnRunUnattended.UseVisualStyleBackColor = True
        Me.btnRunUnattended.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(7, 470)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(326, 23)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Switch Status Unknown"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.Visible = False
        '
        'ScriptParameters1
        '
        Me.ScriptParameters1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScriptParameters1.AutoScroll = True
        Me.ScriptParameters1.DirectoryLineIndex = -1
        Me.ScriptParameters1.Location = New System.Drawing.Point(10, 33)
        Me.ScriptParameters1.Name = "ScriptParameters1"
        Me.ScriptParameters1.Record = Nothing
        Me.ScriptParameters1.SetButtonIndex = -1
        Me.ScriptParameters1.Size = New System.Drawing.Size(801, 426)
        Me.ScriptParameters1.SpeedDialMemberGuid = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.ScriptParameters1.TabIndex = 2
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'btnWebRequest
        '
        Me.btnWebRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWebRequest.Location = New System.Drawing.Point(374, 470)
        Me.btnWebRequest.Name = "btnWebRequest"
        Me.btnWebRequest.Size = New System.Drawing.Size(95, 23)
        Me.btnWebRequest.TabIndex = 7
        Me.btnWebRequest.Text = "&Web Request"
        Me.btnWebRequest.UseVisualStyleBackColor = True
        Me.btnWebRequest.Visible = False
        '
        'FrmSwitchScriptDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 507)
        Me.Controls.Add(Me.btnWebRequest)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnRunUnattended)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.ScriptParameters1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(511, 397)
        Me.Name = "FrmSwitchScriptDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scripts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents ScriptParameters1 As CAIRS.ScriptParameters = New CAIRS.ScriptParameters()
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRunUnattended As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnWebRequest As System.Windows.Forms.Button
End Class
