<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmJuniorScriptPrompts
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
        Me.components = New System.ComponentModel.Container()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.JuniorScriptDisplay1 = New CAIRS.JuniorScriptDisplay()
        Me.btnSaveDefaultValues = New System.Windows.Forms.Button()
        Me.chkSaveDefaultsOnContinue = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOnlyShowFeaturesWithPrompts = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.Location = New System.Drawing.Point(581, 378)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(75, 23)
        Me.btnContinue.TabIndex = 0
        Me.btnContinue.Text = "&Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(662, 378)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "C&ancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'JuniorScriptDisplay1
        '
        Me.JuniorScriptDisplay1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JuniorScriptDisplay1.DataSource = Nothing
        Me.JuniorScriptDisplay1.Location = New System.Drawing.Point(12, 39)
        Me.JuniorScriptDisplay1.Name = "JuniorScriptDisplay1"
        Me.JuniorScriptDisplay1.Size = New System.Drawing.Size(725, 333)
        Me.JuniorScriptDisplay1.TabIndex = 1
        '
        'btnSaveDefaultValues
        '
        Me.btnSaveDefaultValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveDefaultValues.Location = New System.Drawing.Point(175, 378)
        Me.btnSaveDefaultValues.Name = "btnSaveDefaultValues"
        Me.btnSaveDefaultValues.Size = New System.Drawing.Size(142, 23)
        Me.btnSaveDefaultValues.TabIndex = 3
        Me.btnSaveDefaultValues.Text = "Save Values as &Defaults"
        Me.ToolTip1.SetToolTip(Me.btnSaveDefaultValues, "Saves the currently entered values as the default values.  The next time a field l" & _
        "oads, its saved value will also be loaded.")
        Me.btnSaveDefaultValues.UseVisualStyleBackColor = True
        '
        'chkSaveDefaultsOnContinue
        '
        Me.chkSaveDefaultsOnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSaveDefaultsOnContinue.BackColor = System.Drawing.Color.Transparent
        Me.chkSaveDefaultsOnContinue.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkSaveDefaultsOnContinue.Checked = True
        Me.chkSaveDefaultsOnContinue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveDefaultsOnContinue.Location = New System.Drawing.Point(12, 381)
        Me.chkSaveDefaultsOnContinue.Name = "chkSaveDefaultsOnContinue"
        Me.chkSaveDefaultsOnContinue.Size = New System.Drawing.Size(157, 18)
        Me.chkSaveDefaultsOnContinue.TabIndex = 4
        Me.chkSaveDefaultsOnContinue.Text = "&Save Defaults on Continue"
        Me.ToolTip1.SetToolTip(Me.chkSaveDefaultsOnContinue, "Automatically saves all values entered as the default value.  These values will b" & _
        "e loaded for each field when the fields are loaded the next time this window is " & _
        "opened.")
        Me.chkSaveDefaultsOnContinue.UseMnemonics = True
        '
        'chkOnlyShowFeaturesWithPrompts
        '
        Me.chkOnlyShowFeaturesWithPrompts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOnlyShowFeaturesWithPrompts.BackColor = System.Drawing.Color.Transparent
        Me.chkOnlyShowFeaturesWithPrompts.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkOnlyShowFeaturesWithPrompts.Checked = True
        Me.chkOnlyShowFeaturesWithPrompts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyShowFeaturesWithPrompts.Location = New System.Drawing.Point(535, 12)
        Me.chkOnlyShowFeaturesWithPrompts.Name = "chkOnlyShowFeaturesWithPrompts"
        Me.chkOnlyShowFeaturesWithPrompts.Size = New System.Drawing.Size(202, 18)
        Me.chkOnlyShowFeaturesWithPrompts.TabIndex = 5
        Me.chkOnlyShowFeaturesWithPrompts.Text = "&Only Show Features with Prompts"
        Me.ToolTip1.SetToolTip(Me.chkOnlyShowFeaturesWithPrompts, "Only displays features that have require input from the user")
        Me.chkOnlyShowFeaturesWithPrompts.UseMnemonics = True
        '
        'FrmJuniorScriptPrompts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 404)
        Me.Controls.Add(Me.chkOnlyShowFeaturesWithPrompts)
        Me.Controls.Add(Me.chkSaveDefaultsOnContinue)
        Me.Controls.Add(Me.btnSaveDefaultValues)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.JuniorScriptDisplay1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmJuniorScriptPrompts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Junior Script Prompts"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents JuniorScriptDisplay1 As CAIRS.JuniorScriptDisplay
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSaveDefaultValues As System.Windows.Forms.Button
    Friend WithEvents chkSaveDefaultsOnContinue As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkOnlyShowFeaturesWithPrompts As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
