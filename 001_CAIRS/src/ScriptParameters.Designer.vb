<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.ScriptParametersGrid = New UniqueUltraGrid(Me.components)
        CType(Me.ScriptParametersGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ScriptParametersGrid
        '
        Me.ScriptParametersGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScriptParametersGrid.Location = New System.Drawing.Point(0, 0)
        Me.ScriptParametersGrid.Name = "ScriptParametersGrid"
        Me.ScriptParametersGrid.Size = New System.Drawing.Size(481, 298)
        Me.ScriptParametersGrid.TabIndex = 0
        '
        'ScriptParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.ScriptParametersGrid)
        Me.Name = "ScriptParameters"
        Me.Size = New System.Drawing.Size(481, 298)
        CType(Me.ScriptParametersGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ScriptParametersGrid As UniqueUltraGrid
End Class
