<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridMultiEditControl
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
        Me.grdMain = New CAIRS.GridControl
        Me.grpEditAll = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.pnlEditAll = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.amcEditAll = New CAIRS.AddModifyDisplayControl
        Me.grpMainGrid = New Infragistics.Win.Misc.UltraGroupBox
        CType(Me.grpEditAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEditAll.SuspendLayout()
        Me.pnlEditAll.SuspendLayout()
        CType(Me.grpMainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMainGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdMain
        '
        Me.grdMain.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMain.Location = New System.Drawing.Point(2, 19)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdMain.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdMain.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdMain.Size = New System.Drawing.Size(817, 358)
        Me.grdMain.TabIndex = 0
        '
        'grpEditAll
        '
        Me.grpEditAll.BorderStyle = CType(3, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpEditAll.Controls.Add(Me.pnlEditAll)
        Me.grpEditAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpEditAll.ExpandedSize = New System.Drawing.Size(821, 131)
        Me.grpEditAll.Location = New System.Drawing.Point(0, 0)
        Me.grpEditAll.Name = "grpEditAll"
        Me.grpEditAll.Size = New System.Drawing.Size(821, 131)
        Me.grpEditAll.TabIndex = 1
        Me.grpEditAll.Text = "Edit All Records"
        Me.grpEditAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'pnlEditAll
        '
        Me.pnlEditAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlEditAll.Controls.Add(Me.amcEditAll)
        Me.pnlEditAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditAll.Location = New System.Drawing.Point(1, 23)
        Me.pnlEditAll.Name = "pnlEditAll"
        Me.pnlEditAll.Size = New System.Drawing.Size(819, 107)
        Me.pnlEditAll.TabIndex = 0
        '
        'amcEditAll
        '
        Me.amcEditAll.BackColor = System.Drawing.Color.White
        Me.amcEditAll.BannerImage = Nothing
        Me.amcEditAll.BannerLabelText = Nothing
        Me.amcEditAll.BannerVisible = False
        Me.amcEditAll.Caption = Nothing
        Me.amcEditAll.DefaultCustomDisplayDataset = Nothing
        Me.amcEditAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcEditAll.DontRetrieveDropDown = Nothing
        Me.amcEditAll.Location = New System.Drawing.Point(0, 0)
        Me.amcEditAll.ModelState = Nothing
        Me.amcEditAll.Name = "amcEditAll"
        Me.amcEditAll.ShowBannerCaption = False
        Me.amcEditAll.ShowCaption = False
        Me.amcEditAll.ShowCardView = True
        Me.amcEditAll.ShowImageSelectorOnByteField = True
        Me.amcEditAll.Size = New System.Drawing.Size(819, 107)
        Me.amcEditAll.TabIndex = 0
        '
        'grpMainGrid
        '
        Me.grpMainGrid.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpMainGrid.Controls.Add(Me.grdMain)
        Me.grpMainGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMainGrid.Location = New System.Drawing.Point(0, 131)
        Me.grpMainGrid.Name = "grpMainGrid"
        Me.grpMainGrid.Size = New System.Drawing.Size(821, 379)
        Me.grpMainGrid.TabIndex = 2
        Me.grpMainGrid.Text = " "
        Me.grpMainGrid.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'GridMultiEditControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpMainGrid)
        Me.Controls.Add(Me.grpEditAll)
        Me.Name = "GridMultiEditControl"
        Me.Size = New System.Drawing.Size(821, 510)
        CType(Me.grpEditAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEditAll.ResumeLayout(False)
        Me.pnlEditAll.ResumeLayout(False)
        CType(Me.grpMainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMainGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents grdMain As GridControl
    Protected WithEvents grpEditAll As Infragistics.Win.Misc.UltraExpandableGroupBox
    Protected WithEvents pnlEditAll As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Protected WithEvents amcEditAll As AddModifyDisplayControl
    Protected WithEvents grpMainGrid As Infragistics.Win.Misc.UltraGroupBox
End Class
