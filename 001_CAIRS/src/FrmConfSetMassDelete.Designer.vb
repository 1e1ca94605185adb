<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfSetMassDelete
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
        Me.AddModifyDisplayControl1 = New AddModifyDisplayControl
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.MaskedTextBox
        Me.SuspendLayout()
        '
        'AddModifyDisplayControl1
        '
        Me.AddModifyDisplayControl1.BackColor = System.Drawing.Color.White
        Me.AddModifyDisplayControl1.Caption = Nothing
        Me.AddModifyDisplayControl1.DisplayData = Nothing
        Me.AddModifyDisplayControl1.DisplayView = Nothing
        Me.AddModifyDisplayControl1.HasChanges = False
        Me.AddModifyDisplayControl1.Location = New System.Drawing.Point(12, 12)
        Me.AddModifyDisplayControl1.ModelState = Nothing
        Me.AddModifyDisplayControl1.Name = "AddModifyDisplayControl1"
        Me.AddModifyDisplayControl1.ShowBannerCaption = False
        Me.AddModifyDisplayControl1.ShowCaption = False
        Me.AddModifyDisplayControl1.ShowCardView = True
        Me.AddModifyDisplayControl1.Size = New System.Drawing.Size(377, 213)
        Me.AddModifyDisplayControl1.TabIndex = 0
        Me.AddModifyDisplayControl1.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.AddModifyDisplayControl1.WorkOrderInfo = Nothing
        Me.AddModifyDisplayControl1.WorkOrderNumber = Nothing
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(313, 231)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 1
        Me.btnSubmit.Text = "&Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(154, 233)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(153, 20)
        Me.txtPassword.TabIndex = 2
        '
        'FrmConfSetMassDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 266)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.AddModifyDisplayControl1)
        Me.Name = "FrmConfSetMassDelete"
        Me.Text = "FrmConfSetMassDelete"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddModifyDisplayControl1 As AddModifyDisplayControl
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.MaskedTextBox
End Class
