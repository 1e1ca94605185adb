<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFeatPkgFeats
    Inherits CAIRSViewForm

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
        Me.uGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uGrid
        '
        Me.uGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.uGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.uGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uGrid.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.uGrid.Location = New System.Drawing.Point(0, 0)
        Me.uGrid.Name = "uGrid"
        Me.uGrid.Size = New System.Drawing.Size(655, 486)
        Me.uGrid.TabIndex = 1
        Me.uGrid.Text = "Switch Features"
        Me.uGrid.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'FrmFeatPkgFeats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 454)
        Me.Controls.Add(Me.uGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(655, 486)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(655, 486)
        Me.Name = "FrmFeatPkgFeats"
        Me.Text = "Features"
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#Region "UI Widgets"
    Friend WithEvents uGrid As Infragistics.Win.UltraWinGrid.UltraGrid

#End Region
End Class
