<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMultipleTemplateSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cboTemplateSelection = New System.Windows.Forms.ComboBox()
        Me.btnSelectTemplate = New Infragistics.Win.Misc.UltraButton()
        Me.lblDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.chkApplyToRemainingFiles = New System.Windows.Forms.CheckBox()
        Me.stbInfo = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpAll.Controls.Add(Me.chkApplyToRemainingFiles)
        Me.grpAll.Controls.Add(Me.cboTemplateSelection)
        Me.grpAll.Controls.Add(Me.btnSelectTemplate)
        Me.grpAll.Controls.Add(Me.lblDescription)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(446, 142)
        Me.grpAll.TabIndex = 0
        Me.grpAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Standard
        '
        'cboTemplateSelection
        '
        Me.cboTemplateSelection.FormattingEnabled = True
        Me.cboTemplateSelection.Location = New System.Drawing.Point(12, 72)
        Me.cboTemplateSelection.Name = "cboTemplateSelection"
        Me.cboTemplateSelection.Size = New System.Drawing.Size(422, 21)
        Me.cboTemplateSelection.TabIndex = 4
        '
        'btnSelectTemplate
        '
        Me.btnSelectTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectTemplate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btnSelectTemplate.Location = New System.Drawing.Point(314, 107)
        Me.btnSelectTemplate.Name = "btnSelectTemplate"
        Me.btnSelectTemplate.Size = New System.Drawing.Size(120, 29)
        Me.btnSelectTemplate.TabIndex = 3
        Me.btnSelectTemplate.Text = "Select Template"
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Appearance = Appearance2
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(12, 15)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(422, 51)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "One or more templates matches the import file.  Please choose the template that s" &
    "hould be used for the import."
        '
        'chkApplyToRemainingFiles
        '
        Me.chkApplyToRemainingFiles.AutoSize = True
        Me.chkApplyToRemainingFiles.BackColor = System.Drawing.Color.Transparent
        Me.chkApplyToRemainingFiles.Location = New System.Drawing.Point(12, 113)
        Me.chkApplyToRemainingFiles.Name = "chkApplyToRemainingFiles"
        Me.chkApplyToRemainingFiles.Size = New System.Drawing.Size(265, 17)
        Me.chkApplyToRemainingFiles.TabIndex = 5
        Me.chkApplyToRemainingFiles.Text = "Apply selected template to remaining matching files"
        Me.chkApplyToRemainingFiles.UseVisualStyleBackColor = False
        '
        'stbInfo
        '
        Me.stbInfo.Location = New System.Drawing.Point(0, 142)
        Me.stbInfo.Name = "stbInfo"
        Me.stbInfo.Size = New System.Drawing.Size(446, 23)
        Me.stbInfo.TabIndex = 1
        Me.stbInfo.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'FrmMultipleTemplateSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 165)
        Me.Controls.Add(Me.grpAll)
        Me.Controls.Add(Me.stbInfo)
        Me.Name = "FrmMultipleTemplateSelection"
        Me.Text = "Select Import Template"
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.grpAll.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnSelectTemplate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblDescription As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboTemplateSelection As System.Windows.Forms.ComboBox
    Friend WithEvents chkApplyToRemainingFiles As System.Windows.Forms.CheckBox
    Friend WithEvents stbInfo As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
