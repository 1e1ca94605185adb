<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsProfileUserAssoc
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
        Me.utrProfileUser = New Infragistics.Win.UltraWinTree.UltraTree
        CType(Me.utrProfileUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'utrProfileUser
        '
        Me.utrProfileUser.ColumnSettings.AllowSorting = Infragistics.Win.DefaultableBoolean.True
        Me.utrProfileUser.ColumnSettings.AutoFitColumns = Infragistics.Win.UltraWinTree.AutoFitColumns.ResizeAllColumns
        Me.utrProfileUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utrProfileUser.Location = New System.Drawing.Point(0, 0)
        Me.utrProfileUser.Name = "utrProfileUser"
        Me.utrProfileUser.Size = New System.Drawing.Size(217, 333)
        Me.utrProfileUser.TabIndex = 0
        '
        'Frm_SettingsProfileUserAssoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(217, 333)
        Me.Controls.Add(Me.utrProfileUser)
        Me.Name = "Frm_SettingsProfileUserAssoc"
        Me.Text = "Profile-User List"
        CType(Me.utrProfileUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents utrProfileUser As Infragistics.Win.UltraWinTree.UltraTree
End Class
