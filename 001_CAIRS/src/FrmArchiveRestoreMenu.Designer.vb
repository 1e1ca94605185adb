<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmArchiveRestoreMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmArchiveRestoreMenu))
        Me.GridSearchControl1 = New CAIRS.GridSearchControl
        Me.GridControl1 = New CAIRS.GridControl
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Global.CAIRS.My.Resources.Images.CallRecordArchive_24
        Me.GridSearchControl1.BannerLabelText = "Call Record Archive"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(650, 35)
        Me.GridSearchControl1.TabIndex = 6
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.GridDataset = Nothing
        Me.GridControl1.Location = New System.Drawing.Point(0, 35)
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(650, 220)
        Me.GridControl1.TabIndex = 7
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "call record archive 16.png")
        Me.ImageList1.Images.SetKeyName(1, "Refresh 16.png")
        '
        'FrmTab_ArchiveList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 255)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FrmTab_ArchiveList"
        Me.Text = "FrmTab_ArchiveList"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents GridControl1 As CAIRS.GridControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
