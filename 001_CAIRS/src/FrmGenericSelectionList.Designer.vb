<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGenericSelectionList
    Inherits CAIRS.CAIRSBaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGenericSelectionList))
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
        Me.GridControl1.Size = New System.Drawing.Size(689, 430)
        Me.GridControl1.TabIndex = 10
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(689, 35)
        Me.GridSearchControl1.TabIndex = 11
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'FrmGenericSelectionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 465)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmGenericSelectionList"
        Me.Text = "Double-Click on an item in the list below to make a selection"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents GridSearchControl1 As GridSearchControl
End Class
