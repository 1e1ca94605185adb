<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNumberPlanManageRange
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.amcDetails = New CAIRS.AddModifyDisplayControl
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(228, 132)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(136, 132)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 25)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "&Save"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'amcDetails
        '
        Me.amcDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.amcDetails.BackColor = System.Drawing.Color.Silver
        Me.amcDetails.BannerImage = Nothing
        Me.amcDetails.BannerLabelText = Nothing
        Me.amcDetails.BannerVisible = False
        Me.amcDetails.Caption = Nothing
        Me.amcDetails.DefaultCustomDisplayDataset = Nothing
        Me.amcDetails.DontRetrieveDropDown = Nothing
        Me.amcDetails.IsValidateParticularFields = False
        Me.amcDetails.Location = New System.Drawing.Point(2, 1)
        Me.amcDetails.LstLimitFieldVisibility = Nothing
        Me.amcDetails.ModelState = Nothing
        Me.amcDetails.Name = "amcDetails"
        Me.amcDetails.ShowBannerCaption = False
        Me.amcDetails.ShowCaption = True
        Me.amcDetails.ShowCardView = True
        Me.amcDetails.ShowImageSelectorOnByteField = True
        Me.amcDetails.Size = New System.Drawing.Size(312, 125)
        Me.amcDetails.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDetails.TabIndex = 26
        '
        'FrmNumberPlanManageRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 161)
        Me.Controls.Add(Me.amcDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmNumberPlanManageRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Range"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcDetails As CAIRS.AddModifyDisplayControl
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
