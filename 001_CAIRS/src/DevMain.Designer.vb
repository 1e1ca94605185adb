<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DevMain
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
        Me.btnTestAddressForm = New System.Windows.Forms.Button()
        Me.btnEditAddressForm = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btnShowWaitDialog = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnTestAddressForm
        '
        Me.btnTestAddressForm.Location = New System.Drawing.Point(12, 12)
        Me.btnTestAddressForm.Name = "btnTestAddressForm"
        Me.btnTestAddressForm.Size = New System.Drawing.Size(117, 23)
        Me.btnTestAddressForm.TabIndex = 0
        Me.btnTestAddressForm.Text = "New Address Form"
        Me.btnTestAddressForm.UseVisualStyleBackColor = True
        '
        'btnEditAddressForm
        '
        Me.btnEditAddressForm.Location = New System.Drawing.Point(12, 41)
        Me.btnEditAddressForm.Name = "btnEditAddressForm"
        Me.btnEditAddressForm.Size = New System.Drawing.Size(117, 23)
        Me.btnEditAddressForm.TabIndex = 1
        Me.btnEditAddressForm.Text = "Edit Address Form"
        Me.btnEditAddressForm.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 70)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Test Data Component"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(13, 100)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Test Work Flow Wizard"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 129)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(188, 23)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Launch Form w-Ribbon"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btnShowWaitDialog
        '
        Me.btnShowWaitDialog.Location = New System.Drawing.Point(13, 158)
        Me.btnShowWaitDialog.Name = "btnShowWaitDialog"
        Me.btnShowWaitDialog.Size = New System.Drawing.Size(188, 23)
        Me.btnShowWaitDialog.TabIndex = 4
        Me.btnShowWaitDialog.Text = "Show Wait Dialog"
        Me.btnShowWaitDialog.UseVisualStyleBackColor = True
        '
        'DevMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 333)
        Me.Controls.Add(Me.btnShowWaitDialog)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnEditAddressForm)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btnTestAddressForm)
        Me.Name = "DevMain"
        Me.Text = "DevMain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTestAddressForm As System.Windows.Forms.Button
    Friend WithEvents btnEditAddressForm As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnShowWaitDialog As System.Windows.Forms.Button
End Class
