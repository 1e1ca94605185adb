<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnectionManagePathRange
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
        Me.cboEndPath = New System.Windows.Forms.ComboBox
        Me.lblEndPath = New System.Windows.Forms.Label
        Me.cboBeginPath = New System.Windows.Forms.ComboBox
        Me.lblBeginPath = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.amcDetails = New CAIRS.AddModifyDisplayControl
        Me.SuspendLayout()
        '
        'cboEndPath
        '
        Me.cboEndPath.Location = New System.Drawing.Point(142, 33)
        Me.cboEndPath.Name = "cboEndPath"
        Me.cboEndPath.Size = New System.Drawing.Size(116, 21)
        Me.cboEndPath.TabIndex = 20
        '
        'lblEndPath
        '
        Me.lblEndPath.AutoSize = True
        Me.lblEndPath.Location = New System.Drawing.Point(12, 36)
        Me.lblEndPath.Name = "lblEndPath"
        Me.lblEndPath.Size = New System.Drawing.Size(65, 13)
        Me.lblEndPath.TabIndex = 19
        Me.lblEndPath.Text = "Ending Path"
        '
        'cboBeginPath
        '
        Me.cboBeginPath.Location = New System.Drawing.Point(142, 6)
        Me.cboBeginPath.Name = "cboBeginPath"
        Me.cboBeginPath.Size = New System.Drawing.Size(116, 21)
        Me.cboBeginPath.TabIndex = 18
        '
        'lblBeginPath
        '
        Me.lblBeginPath.AutoSize = True
        Me.lblBeginPath.Location = New System.Drawing.Point(12, 9)
        Me.lblBeginPath.Name = "lblBeginPath"
        Me.lblBeginPath.Size = New System.Drawing.Size(79, 13)
        Me.lblBeginPath.TabIndex = 17
        Me.lblBeginPath.Text = "Beginning Path"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(367, 257)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(275, 257)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 25)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "&Save"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'amcDetails
        '
        Me.amcDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amcDetails.BackColor = System.Drawing.Color.Silver
        Me.amcDetails.Caption = Nothing
        Me.amcDetails.DisplayData = Nothing
        Me.amcDetails.HasChanges = False
        Me.amcDetails.Location = New System.Drawing.Point(2, 60)
        Me.amcDetails.ModelState = Nothing
        Me.amcDetails.Name = "amcDetails"
        Me.amcDetails.ShowCaption = True
        Me.amcDetails.ShowCardView = True
        Me.amcDetails.Size = New System.Drawing.Size(451, 191)
        Me.amcDetails.TabIndex = 23
        '
        'FrmConnectionManagePathRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 285)
        Me.Controls.Add(Me.amcDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboEndPath)
        Me.Controls.Add(Me.lblEndPath)
        Me.Controls.Add(Me.cboBeginPath)
        Me.Controls.Add(Me.lblBeginPath)
        Me.Name = "FrmConnectionManagePathRange"
        Me.Text = "Modify Connection Path Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboEndPath As System.Windows.Forms.ComboBox
    Friend WithEvents lblEndPath As System.Windows.Forms.Label
    Friend WithEvents cboBeginPath As System.Windows.Forms.ComboBox
    Friend WithEvents lblBeginPath As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents amcDetails As CAIRS.AddModifyDisplayControl
End Class
