<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBuildingFrameDetails
    Inherits CAIRSDetailsFormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBuildingFrameDetails))
        Me.gridFrameList = New GridControl()
        Me.GridSearchControl1 = New GridSearchControl()
        Me.SuspendLayout()
        '
        'gridFrameList
        '
        Me.gridFrameList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridFrameList.GridDataset = Nothing
        Me.gridFrameList.Location = New System.Drawing.Point(0, 35)
        Me.gridFrameList.Name = "gridFrameList"
        Me.gridFrameList.Size = New System.Drawing.Size(739, 444)
        Me.gridFrameList.TabIndex = 7
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(739, 35)
        Me.GridSearchControl1.TabIndex = 8
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'FrmBuildingFrameDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 479)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Controls.Add(Me.gridFrameList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBuildingFrameDetails"
        Me.Text = "Frame"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridFrameList As GridControl
    Friend WithEvents GridSearchControl1 As GridSearchControl

End Class
