<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsTabSwitchTypeAssoc
    Inherits CAIRSMenuForm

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
        Me.GridSearchControl1 = New GridSearchControl
        Me.SwitchAssocGrid = New GridControl
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Sys_Switches_16
        Me.GridSearchControl1.BannerLabelText = "Switch Type Associations"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(506, 35)
        Me.GridSearchControl1.TabIndex = 1
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'SwitchAssocGrid
        '
        Me.SwitchAssocGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SwitchAssocGrid.GridDataset = Nothing
        Me.SwitchAssocGrid.Location = New System.Drawing.Point(0, 35)
        Me.SwitchAssocGrid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SwitchAssocGrid.Name = "SwitchAssocGrid"
        Me.SwitchAssocGrid.Size = New System.Drawing.Size(506, 231)
        Me.SwitchAssocGrid.TabIndex = 6
        '
        'Frm_SettingsTabSwitchTypeAssoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 266)
        Me.Controls.Add(Me.SwitchAssocGrid)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "Frm_SettingsTabSwitchTypeAssoc"
        Me.Text = "Switch Type Associations"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents SwitchAssocGrid As GridControl
End Class
