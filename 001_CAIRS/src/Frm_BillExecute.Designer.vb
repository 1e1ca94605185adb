<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BillExecute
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
        cmdRunAttended = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        amcNewBill = New CAIRS.AddModifyDisplayControl()
        SuspendLayout()
        ' 
        ' cmdRunAttended
        ' 
        cmdRunAttended.Location = New System.Drawing.Point(173, 121)
        cmdRunAttended.Name = "cmdRunAttended"
        cmdRunAttended.Size = New System.Drawing.Size(164, 28)
        cmdRunAttended.TabIndex = 1
        cmdRunAttended.Text = "&Run Bill"
        cmdRunAttended.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Location = New System.Drawing.Point(3, 121)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(164, 28)
        Button2.TabIndex = 2
        Button2.Text = "Run Bill &Unattended"
        Button2.UseVisualStyleBackColor = True
        Button2.Visible = False
        ' 
        ' amcNewBill
        ' 
        amcNewBill.BackColor = System.Drawing.Color.White
        amcNewBill.Caption = Nothing
        amcNewBill.DisplayData = Nothing
        amcNewBill.DisplayView = Nothing
        amcNewBill.HasChanges = False
        amcNewBill.Location = New System.Drawing.Point(3, 3)
        amcNewBill.ModelState = Nothing
        amcNewBill.Name = "amcNewBill"
        amcNewBill.ShowCaption = True
        amcNewBill.ShowCardView = True
        amcNewBill.Size = New System.Drawing.Size(334, 112)
        amcNewBill.TabIndex = 0
        amcNewBill.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        ' 
        ' Frm_BillExecute
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(339, 152)
        Controls.Add(Button2)
        Controls.Add(cmdRunAttended)
        Controls.Add(amcNewBill)
        Name = "Frm_BillExecute"
        Text = "Create Bill"
        ResumeLayout(False)
    End Sub

    Friend WithEvents amcNewBill As CAIRS.AddModifyDisplayControl
    Friend WithEvents cmdRunAttended As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
