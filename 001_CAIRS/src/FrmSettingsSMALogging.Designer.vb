<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSettingsSMALogging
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSettingsSMALogging))
        Me.GridControl1 = New GridControl()
        Me.GridSearchControl1 = New GridSearchControl()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.GridDataset = Nothing
        Me.GridControl1.Location = New System.Drawing.Point(0, 35)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(619, 360)
        Me.GridControl1.TabIndex = 6
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = CType(resources.GetObject("GridSearchControl1.BannerImage"), System.Drawing.Image)
        Me.GridSearchControl1.BannerLabelText = "Secure Maintenance Access Logging"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(619, 35)
        Me.GridSearchControl1.TabIndex = 5
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'FrmSettingsSMALogging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 395)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSettingsSMALogging"
        Me.Text = "FrmSettingsSMALogging"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents GridSearchControl1 As GridSearchControl
End Class
