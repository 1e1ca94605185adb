<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowSetDevicesControl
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
        Me.grdSetDevices = New CAIRS.GridControl()
        Me.searchSetDevices = New CAIRS.GridSearchControl()
        Me.SuspendLayout()
        '
        'grdSetDevices
        '
        Me.grdSetDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSetDevices.GridDataset = Nothing
        Me.grdSetDevices.Location = New System.Drawing.Point(0, 37)
        Me.grdSetDevices.Name = "grdSetDevices"
        Me.grdSetDevices.Size = New System.Drawing.Size(408, 260)
        Me.grdSetDevices.TabIndex = 16
        '
        'searchSetDevices
        '
        Me.searchSetDevices.BackColor = System.Drawing.SystemColors.Control
        Me.searchSetDevices.BannerImage = Nothing
        Me.searchSetDevices.BannerLabelText = "Set Devices"
        Me.searchSetDevices.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchSetDevices.InitialSearchText = "Search"
        Me.searchSetDevices.CustomLinkText = "Next"
        Me.searchSetDevices.CustomLinkVisible = False
        Me.searchSetDevices.Location = New System.Drawing.Point(0, 0)
        Me.searchSetDevices.Name = "searchSetDevices"
        Me.searchSetDevices.Size = New System.Drawing.Size(408, 37)
        Me.searchSetDevices.TabIndex = 17
        Me.searchSetDevices.TableSearchResults = Nothing
        Me.searchSetDevices.TableToSearch = Nothing
        '
        'ShowSetDevicesControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdSetDevices)
        Me.Controls.Add(Me.searchSetDevices)
        Me.Name = "ShowSetDevicesControl"
        Me.Size = New System.Drawing.Size(408, 297)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSetDevices As CAIRS.GridControl
    Friend WithEvents searchSetDevices As CAIRS.GridSearchControl
End Class
