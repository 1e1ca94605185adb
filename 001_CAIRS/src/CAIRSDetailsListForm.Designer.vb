Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CAIRSDetailsListForm
    Inherits CAIRS.CAIRSDetailsFormBase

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

    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents GridControl1 As CAIRS.GridControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.GridSearchControl1 = New CAIRS.GridSearchControl()
		Me.GridControl1 = New CAIRS.GridControl()
		Me.SuspendLayout()
		'
		'GridSearchControl1
		'
		Me.GridSearchControl1.BannerImage = My.Resources.Images.User_16
		Me.GridSearchControl1.BannerLabelText = ""
		Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
		Me.GridSearchControl1.InitialSearchText = "Search"
		Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
		Me.GridSearchControl1.Name = "GridSearchControl1"
		Me.GridSearchControl1.Size = New System.Drawing.Size(595, 35)
		Me.GridSearchControl1.TabIndex = 2
		Me.GridSearchControl1.TableSearchResults = Nothing
		Me.GridSearchControl1.TableToSearch = Nothing
		'
		'GridControl1
		'
		Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GridControl1.GridDataset = Nothing
		Me.GridControl1.Location = New System.Drawing.Point(0, 35)
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(595, 375)
		Me.GridControl1.TabIndex = 3
		'
		'CAIRSTabListForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(595, 410)
		Me.Controls.Add(Me.GridControl1)
		Me.Controls.Add(Me.GridSearchControl1)
		Me.Name = "CAIRSTabListForm"
		Me.Text = "List"
		Me.ResumeLayout(False)

	End Sub

End Class
