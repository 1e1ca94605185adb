<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectRange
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
        Me.lblBeginningValue = New System.Windows.Forms.Label()
        Me.lblEndingValue = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboBeginValue = New System.Windows.Forms.ComboBox()
        Me.cboEndValue = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblBeginningValue
        '
        Me.lblBeginningValue.AutoSize = True
        Me.lblBeginningValue.Location = New System.Drawing.Point(12, 9)
        Me.lblBeginningValue.Name = "lblBeginningValue"
        Me.lblBeginningValue.Size = New System.Drawing.Size(87, 13)
        Me.lblBeginningValue.TabIndex = 0
        Me.lblBeginningValue.Text = "Beginning Value:"
        '
        'lblEndingValue
        '
        Me.lblEndingValue.AutoSize = True
        Me.lblEndingValue.Location = New System.Drawing.Point(12, 36)
        Me.lblEndingValue.Name = "lblEndingValue"
        Me.lblEndingValue.Size = New System.Drawing.Size(73, 13)
        Me.lblEndingValue.TabIndex = 2
        Me.lblEndingValue.Text = "Ending Value:"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(131, 61)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(223, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cboBeginValue
        '
        Me.cboBeginValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBeginValue.Location = New System.Drawing.Point(122, 6)
        Me.cboBeginValue.Name = "cboBeginValue"
        Me.cboBeginValue.Size = New System.Drawing.Size(187, 21)
        Me.cboBeginValue.TabIndex = 1
        '
        'cboEndValue
        '
        Me.cboEndValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEndValue.FormattingEnabled = True
        Me.cboEndValue.Location = New System.Drawing.Point(122, 35)
        Me.cboEndValue.Name = "cboEndValue"
        Me.cboEndValue.Size = New System.Drawing.Size(187, 21)
        Me.cboEndValue.TabIndex = 3
        '
        'FrmSelectRange
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(312, 89)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboEndValue)
        Me.Controls.Add(Me.cboBeginValue)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblEndingValue)
        Me.Controls.Add(Me.lblBeginningValue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "FrmSelectRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBeginningValue As System.Windows.Forms.Label
    Friend WithEvents lblEndingValue As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboBeginValue As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndValue As System.Windows.Forms.ComboBox
End Class
