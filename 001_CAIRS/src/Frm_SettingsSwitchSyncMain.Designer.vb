<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsSwitchSyncMain
    Inherits CAIRS.FrmGenericEditMain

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
        Me.SuspendLayout()
        '
        'outOfSyncGrid
        '
        Me.outOfSyncGrid = New CAIRS.GridControl
        Me.outOfSyncGrid.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.outOfSyncGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.outOfSyncGrid.Location = New System.Drawing.Point(0, 59)
        Me.outOfSyncGrid.Name = "outOfSyncGrid"
        Me.outOfSyncGrid.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.outOfSyncGrid.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.outOfSyncGrid.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.outOfSyncGrid.Size = New System.Drawing.Size(958, 74)
        Me.outOfSyncGrid.TabIndex = 1
        '
        'Frm_SettingsSwitchSyncMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 680)
        Me.Name = "Frm_SettingsSwitchSyncMain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents outOfSyncGrid As CAIRS.GridControl
End Class
