<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSMNoteDetails
    Inherits CAIRS.CAIRSMainFormBase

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
        Me.amcNote = New CAIRS.AddModifyDisplayControl()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'amcNote
        '
        Me.amcNote.BackColor = System.Drawing.Color.White
        Me.amcNote.Caption = "Set Note"
        Me.amcNote.DisplayData = Nothing
        Me.amcNote.DisplayView = Nothing
        Me.amcNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcNote.HasChanges = False
        Me.amcNote.Location = New System.Drawing.Point(0, 0)
        Me.amcNote.ModelState = Nothing
        Me.amcNote.Name = "amcNote"
        Me.amcNote.ShowCaption = True
        Me.amcNote.ShowCardView = True
        Me.amcNote.Size = New System.Drawing.Size(708, 394)
        Me.amcNote.TabIndex = 27
        Me.amcNote.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(540, 400)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 29
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(621, 400)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 30
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'FrmSMNoteDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 435)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.amcNote)
        Me.Name = "FrmSMNoteDetails"
        Me.Text = "FrmSMNoteDetails"
        Me.Controls.SetChildIndex(Me.amcNote, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.SaveButton, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcNote As AddModifyDisplayControl
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
End Class
