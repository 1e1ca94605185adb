<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StandardDirectoryControl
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
        Me.MultiModelEditControl1 = New CAIRS.MultiModelEditControl()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.StandardDirectoryActionControl1 = New Unique.CAIRS.WPF.Areas.Switch.StandardDirectoryActionControl()
        Me.SuspendLayout()
        '
        'MultiModelEditControl1
        '
        Me.MultiModelEditControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MultiModelEditControl1.LoadException = Nothing
        Me.MultiModelEditControl1.Location = New System.Drawing.Point(0, 0)
        Me.MultiModelEditControl1.MetaEditManager = Nothing
        Me.MultiModelEditControl1.Name = "MultiModelEditControl1"
        Me.MultiModelEditControl1.Size = New System.Drawing.Size(370, 445)
        Me.MultiModelEditControl1.TabIndex = 0
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ElementHost1.Location = New System.Drawing.Point(0, 414)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(370, 31)
        Me.ElementHost1.TabIndex = 1
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Visible = False
        Me.ElementHost1.Child = Me.StandardDirectoryActionControl1
        '
        'StandardDirectoryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.MultiModelEditControl1)
        Me.Name = "StandardDirectoryControl"
        Me.Size = New System.Drawing.Size(370, 445)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MultiModelEditControl1 As CAIRS.MultiModelEditControl
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend StandardDirectoryActionControl1 As Unique.CAIRS.WPF.Areas.Switch.StandardDirectoryActionControl
End Class
