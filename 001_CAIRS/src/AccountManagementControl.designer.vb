<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountManagementControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso Not m_manageGrid Is Nothing Then m_manageGrid.Dispose()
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
        Me.grdEquipmentAndServiceAccountHistory = New GridControl()
        Me.SuspendLayout()
        '
        'grdEquipmentAndServiceAccountHistory
        '
        Me.grdEquipmentAndServiceAccountHistory.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentAndServiceAccountHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEquipmentAndServiceAccountHistory.Location = New System.Drawing.Point(0, 0)
        Me.grdEquipmentAndServiceAccountHistory.ManageKeyboardBehavior = True
        Me.grdEquipmentAndServiceAccountHistory.Name = "grdEquipmentAndServiceAccountHistory"
        Me.grdEquipmentAndServiceAccountHistory.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdEquipmentAndServiceAccountHistory.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdEquipmentAndServiceAccountHistory.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentAndServiceAccountHistory.Size = New System.Drawing.Size(550, 299)
        Me.grdEquipmentAndServiceAccountHistory.TabIndex = 22
        '
        'AccountManagementControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdEquipmentAndServiceAccountHistory)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "AccountManagementControl"
        Me.Size = New System.Drawing.Size(550, 299)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdEquipmentAndServiceAccountHistory As GridControl

End Class
