<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchSyncImport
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
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.lblImport = New System.Windows.Forms.Label
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.grdSwitchData = New CAIRS.GridControl
        Me.grdCairsData = New CAIRS.GridControl
        Me.lblCairs = New System.Windows.Forms.Label
        Me.lblSwitch = New System.Windows.Forms.Label
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(653, 490)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(125, 30)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(522, 490)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(125, 30)
        Me.cmdImport.TabIndex = 2
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'lblImport
        '
        Me.lblImport.AutoSize = True
        Me.lblImport.Location = New System.Drawing.Point(12, 9)
        Me.lblImport.MaximumSize = New System.Drawing.Size(480, 0)
        Me.lblImport.Name = "lblImport"
        Me.lblImport.Size = New System.Drawing.Size(431, 13)
        Me.lblImport.TabIndex = 4
        Me.lblImport.Text = "To import Switch Data on the currently selected (IMPORT ITEM), select the Import b" & _
            "utton."
        '
        'UltraGrid1
        '
        Me.UltraGrid1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(550, 80)
        Me.UltraGrid1.TabIndex = 0
        '
        'grdSwitchData
        '
        Me.grdSwitchData.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdSwitchData.Location = New System.Drawing.Point(398, 54)
        Me.grdSwitchData.Name = "grdSwitchData"
        Me.grdSwitchData.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdSwitchData.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSwitchData.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdSwitchData.Size = New System.Drawing.Size(380, 430)
        Me.grdSwitchData.TabIndex = 2
        '
        'grdCairsData
        '
        Me.grdCairsData.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdCairsData.Location = New System.Drawing.Point(12, 54)
        Me.grdCairsData.Name = "grdCairsData"
        Me.grdCairsData.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdCairsData.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCairsData.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdCairsData.Size = New System.Drawing.Size(380, 430)
        Me.grdCairsData.TabIndex = 2
        '
        'lblCairs
        '
        Me.lblCairs.AutoSize = True
        Me.lblCairs.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCairs.Location = New System.Drawing.Point(12, 28)
        Me.lblCairs.MaximumSize = New System.Drawing.Size(480, 0)
        Me.lblCairs.Name = "lblCairs"
        Me.lblCairs.Size = New System.Drawing.Size(84, 20)
        Me.lblCairs.TabIndex = 7
        Me.lblCairs.Text = "Cairs Data"
        '
        'lblSwitch
        '
        Me.lblSwitch.AutoSize = True
        Me.lblSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwitch.Location = New System.Drawing.Point(398, 28)
        Me.lblSwitch.MaximumSize = New System.Drawing.Size(480, 0)
        Me.lblSwitch.Name = "lblSwitch"
        Me.lblSwitch.Size = New System.Drawing.Size(95, 20)
        Me.lblSwitch.TabIndex = 8
        Me.lblSwitch.Text = "Switch Data"
        '
        'Frm_SwitchSyncImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 530)
        Me.Controls.Add(Me.lblSwitch)
        Me.Controls.Add(Me.lblCairs)
        Me.Controls.Add(Me.grdSwitchData)
        Me.Controls.Add(Me.grdCairsData)
        Me.Controls.Add(Me.lblImport)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SwitchSyncImport"
        Me.Text = "Switch Sync Import"
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents lblImport As System.Windows.Forms.Label
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdSwitchData As CAIRS.GridControl
    Friend WithEvents grdCairsData As CAIRS.GridControl
    Friend WithEvents lblCairs As System.Windows.Forms.Label
    Friend WithEvents lblSwitch As System.Windows.Forms.Label
End Class
