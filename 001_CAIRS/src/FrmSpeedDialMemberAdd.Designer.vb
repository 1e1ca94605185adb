<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSpeedDialMemberAdd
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
        Me.AddModifyControl1 = New AddModifyDisplayControl()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AddModifyControl1
        '
        Me.AddModifyControl1.BackColor = System.Drawing.Color.White
        Me.AddModifyControl1.Caption = Nothing
        Me.AddModifyControl1.DisplayData = Nothing
        Me.AddModifyControl1.DisplayView = Nothing
        Me.AddModifyControl1.HasChanges = False
        Me.AddModifyControl1.Location = New System.Drawing.Point(0, 0)
        Me.AddModifyControl1.MaximumSize = New System.Drawing.Size(352, 122)
        Me.AddModifyControl1.MinimumSize = New System.Drawing.Size(352, 122)
        Me.AddModifyControl1.ModelState = Nothing
        Me.AddModifyControl1.Name = "AddModifyControl1"
        Me.AddModifyControl1.ShowCaption = True
        Me.AddModifyControl1.ShowCardView = True
        Me.AddModifyControl1.Size = New System.Drawing.Size(352, 122)
        Me.AddModifyControl1.TabIndex = 0
        Me.AddModifyControl1.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(183, 128)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(264, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FrmSpeedDialMemberAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 157)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.AddModifyControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmSpeedDialMemberAdd"
        Me.Text = " Add Speed Dial Group Member"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AddModifyControl1 As AddModifyDisplayControl
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
