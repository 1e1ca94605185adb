<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SiteSelectionManager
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
        Me.grdSite = New CAIRS.GridControl
        Me.srchSite = New CAIRS.GridSearchControl
        Me.SuspendLayout()
        '
        'grdSite
        '
        Me.grdSite.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSite.Location = New System.Drawing.Point(0, 35)
        Me.grdSite.Name = "grdSite"
        Me.grdSite.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSite.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSite.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSite.Size = New System.Drawing.Size(802, 439)
        Me.grdSite.TabIndex = 4
        '
        'srchSite
        '
        Me.srchSite.BackColor = System.Drawing.SystemColors.Control
        Me.srchSite.BannerImage = My.Resources.Images.Sites_24
        Me.srchSite.BannerLabelText = "Search All Sites"
        Me.srchSite.CustomLinkText = "Next"
        Me.srchSite.CustomLinkVisible = False
        Me.srchSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSite.InitialSearchText = "Search"
        Me.srchSite.Location = New System.Drawing.Point(0, 0)
        Me.srchSite.Name = "srchSite"
        Me.srchSite.Size = New System.Drawing.Size(802, 35)
        Me.srchSite.TabIndex = 3
        '
        'SiteSelectionManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdSite)
        Me.Controls.Add(Me.srchSite)
        Me.Name = "SiteSelectionManager"
        Me.Size = New System.Drawing.Size(802, 474)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSite As CAIRS.GridControl
    Friend WithEvents srchSite As CAIRS.GridSearchControl

End Class
