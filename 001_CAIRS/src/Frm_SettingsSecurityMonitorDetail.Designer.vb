<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsSecurityMonitorDetail
    Inherits CAIRS.CAIRSMenuForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SettingsSecurityMonitorDetail))
        Me.GridSearchControl1 = New CAIRS.GridSearchControl
        Me.personalActivityLogGrid = New CAIRS.GridControl
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = CType(resources.GetObject("GridSearchControl1.BannerImage"), System.Drawing.Image)
        Me.GridSearchControl1.BannerLabelText = "User's Activity"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(879, 43)
        Me.GridSearchControl1.TabIndex = 3
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'personalActivityLogGrid
        '
        Me.personalActivityLogGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.personalActivityLogGrid.GridDataset = Nothing
        Me.personalActivityLogGrid.Location = New System.Drawing.Point(0, 43)
        Me.personalActivityLogGrid.Margin = New System.Windows.Forms.Padding(5)
        Me.personalActivityLogGrid.Name = "personalActivityLogGrid"
        Me.personalActivityLogGrid.Size = New System.Drawing.Size(879, 443)
        Me.personalActivityLogGrid.TabIndex = 4
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Frm_SettingsSecurityMonitorDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 486)
        Me.Controls.Add(Me.personalActivityLogGrid)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Name = "Frm_SettingsSecurityMonitorDetail"
        Me.Text = "Frm_SettingsSecurityMonitorDetail"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents personalActivityLogGrid As CAIRS.GridControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
