<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchSyncImport_NeedData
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
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblNeedData = New System.Windows.Forms.Label()
        Me.grdExtraCairsData = New GridControl()
        Me.SuspendLayout()
        '
        'cmdContinue
        '
        Me.cmdContinue.Location = New System.Drawing.Point(12, 466)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(125, 30)
        Me.cmdContinue.TabIndex = 4
        Me.cmdContinue.Text = "Continue"
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(267, 466)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(125, 30)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblNeedData
        '
        Me.lblNeedData.AutoSize = True
        Me.lblNeedData.Location = New System.Drawing.Point(12, 9)
        Me.lblNeedData.MaximumSize = New System.Drawing.Size(480, 0)
        Me.lblNeedData.Name = "lblNeedData"
        Me.lblNeedData.Size = New System.Drawing.Size(214, 13)
        Me.lblNeedData.TabIndex = 6
        Me.lblNeedData.Text = "Additional data needed to import this record."
        '
        'grdExtraCairsData
        '
        Me.grdExtraCairsData.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExtraCairsData.Location = New System.Drawing.Point(12, 30)
        Me.grdExtraCairsData.Name = "grdExtraCairsData"
        Me.grdExtraCairsData.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdExtraCairsData.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdExtraCairsData.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExtraCairsData.Size = New System.Drawing.Size(380, 430)
        Me.grdExtraCairsData.TabIndex = 3
        '
        'Frm_SwitchSyncImport_NeedData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 506)
        Me.Controls.Add(Me.grdExtraCairsData)
        Me.Controls.Add(Me.lblNeedData)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdContinue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SwitchSyncImport_NeedData"
        Me.Text = "Switch Sync Import Additional Values"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdExtraCairsData As GridControl
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblNeedData As System.Windows.Forms.Label
End Class
