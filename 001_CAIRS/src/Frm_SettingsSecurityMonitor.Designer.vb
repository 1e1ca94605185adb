<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsSecurityMonitor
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SettingsSecurityMonitor))
        Me.GridSearchControl1 = New GridSearchControl
        Me.SecurityMonitorGrid = New GridControl
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = CType(resources.GetObject("GridSearchControl1.BannerImage"), System.Drawing.Image)
        Me.GridSearchControl1.BannerLabelText = "Logged in User"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(768, 35)
        Me.GridSearchControl1.TabIndex = 3
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'SecurityMonitorGrid
        '
        Me.SecurityMonitorGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecurityMonitorGrid.GridDataset = Nothing
        Me.SecurityMonitorGrid.Location = New System.Drawing.Point(0, 35)
        Me.SecurityMonitorGrid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SecurityMonitorGrid.Name = "SecurityMonitorGrid"
        Me.SecurityMonitorGrid.Size = New System.Drawing.Size(768, 477)
        Me.SecurityMonitorGrid.TabIndex = 4
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "General Ledger Check.gif")
        '
        'Frm_SettingsSecurityMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 512)
        Me.Controls.Add(Me.SecurityMonitorGrid)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "Frm_SettingsSecurityMonitor"
        Me.Text = "Frm_SettingsSecurityMonitor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents SecurityMonitorGrid As GridControl
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
