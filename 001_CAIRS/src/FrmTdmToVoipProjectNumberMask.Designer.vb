<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTdmToVoipProjectNumberMask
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
        Me.lblFrontDigits = New System.Windows.Forms.Label()
        Me.numFrontDigits = New System.Windows.Forms.NumericUpDown()
        Me.lblBackDigits = New System.Windows.Forms.Label()
        Me.numBackDigits = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.numFrontDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBackDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFrontDigits
        '
        Me.lblFrontDigits.AutoSize = True
        Me.lblFrontDigits.Location = New System.Drawing.Point(12, 16)
        Me.lblFrontDigits.Name = "lblFrontDigits"
        Me.lblFrontDigits.Size = New System.Drawing.Size(150, 13)
        Me.lblFrontDigits.TabIndex = 0
        Me.lblFrontDigits.Text = "Front digits of the new number:"
        '
        'numFrontDigits
        '
        Me.numFrontDigits.Location = New System.Drawing.Point(200, 12)
        Me.numFrontDigits.Maximum = New Decimal(New Integer() {Integer.MaxValue, 0, 0, 0})
        Me.numFrontDigits.Name = "numFrontDigits"
        Me.numFrontDigits.Size = New System.Drawing.Size(120, 20)
        Me.numFrontDigits.TabIndex = 1
        '
        'lblBackDigits
        '
        Me.lblBackDigits.AutoSize = True
        Me.lblBackDigits.Location = New System.Drawing.Point(12, 46)
        Me.lblBackDigits.Name = "lblBackDigits"
        Me.lblBackDigits.Size = New System.Drawing.Size(180, 13)
        Me.lblBackDigits.TabIndex = 2
        Me.lblBackDigits.Text = "Trailing digits kept from the old number:"
        '
        'numBackDigits
        '
        Me.numBackDigits.Location = New System.Drawing.Point(200, 42)
        Me.numBackDigits.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numBackDigits.Name = "numBackDigits"
        Me.numBackDigits.Size = New System.Drawing.Size(120, 20)
        Me.numBackDigits.TabIndex = 3
        Me.numBackDigits.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(164, 80)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(245, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FrmTdmToVoipProjectNumberMask
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(334, 118)
        Me.Controls.Add(Me.lblFrontDigits)
        Me.Controls.Add(Me.numFrontDigits)
        Me.Controls.Add(Me.lblBackDigits)
        Me.Controls.Add(Me.numBackDigits)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTdmToVoipProjectNumberMask"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mask Checked Numbers"
        CType(Me.numFrontDigits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBackDigits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFrontDigits As System.Windows.Forms.Label
    Friend WithEvents numFrontDigits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBackDigits As System.Windows.Forms.Label
    Friend WithEvents numBackDigits As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
