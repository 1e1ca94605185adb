<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectMenuData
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
        Me.cntReport = New CAIRS.ReportGridControl()
        Me.grpCommands = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdSelect = New Infragistics.Win.Misc.UltraButton()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        CType(Me.grpCommands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntReport
        '
        Me.cntReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntReport.Location = New System.Drawing.Point(0, 0)
        Me.cntReport.Name = "cntReport"
        Me.cntReport.Size = New System.Drawing.Size(884, 410)
        Me.cntReport.TabIndex = 0
        '
        'grpCommands
        '
        Me.grpCommands.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpCommands.Controls.Add(Me.cmdSelect)
        Me.grpCommands.Controls.Add(Me.cmdCancel)
        Me.grpCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpCommands.Location = New System.Drawing.Point(0, 410)
        Me.grpCommands.Name = "grpCommands"
        Me.grpCommands.Size = New System.Drawing.Size(884, 43)
        Me.grpCommands.TabIndex = 2
        Me.grpCommands.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.ButtonStyle = CType(17, Infragistics.Win.UIElementButtonStyle)
        Me.cmdSelect.Location = New System.Drawing.Point(599, 6)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(137, 31)
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "&Select"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.ButtonStyle = CType(17, Infragistics.Win.UIElementButtonStyle)
        Me.cmdCancel.Location = New System.Drawing.Point(742, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(137, 31)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "&Cancel"
        '
        'FrmSelectMenuData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 453)
        Me.Controls.Add(Me.cntReport)
        Me.Controls.Add(Me.grpCommands)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmSelectMenuData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select"
        CType(Me.grpCommands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cntReport As CAIRS.ReportGridControl
    Friend WithEvents grpCommands As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdSelect As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdCancel As Infragistics.Win.Misc.UltraButton
End Class
