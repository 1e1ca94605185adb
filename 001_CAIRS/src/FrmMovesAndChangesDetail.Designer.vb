<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMovesAndChangesDetail
    Inherits System.Windows.Forms.Form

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
        Dim ribbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ribbon1", "File")
        Dim ribbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup1", "Actions")
        Dim buttonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim buttonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        ribbonGroup1.Key = "ribbonGroup1"
        ribbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool1})
        ribbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {ribbonGroup1})
        ribbonTab1.Key = "ribbon1"
        Me.UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {ribbonTab1})
        Me.UltraToolbarsManager1.Ribbon.Visible = True
        buttonTool2.SharedProps.Caption = "Execute"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool2})
        '
        '_FrmMoveTabForm_Toolbars_Dock_Area_Left
        '
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 156)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.Name = "_FrmMoveTabForm_Toolbars_Dock_Area_Left"
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 361)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_FrmMoveTabForm_Toolbars_Dock_Area_Right
        '
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(672, 156)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.Name = "_FrmMoveTabForm_Toolbars_Dock_Area_Right"
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 361)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_FrmMoveTabForm_Toolbars_Dock_Area_Top
        '
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.Name = "_FrmMoveTabForm_Toolbars_Dock_Area_Top"
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(676, 156)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_FrmMoveTabForm_Toolbars_Dock_Area_Bottom
        '
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 517)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.Name = "_FrmMoveTabForm_Toolbars_Dock_Area_Bottom"
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(676, 4)
        Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'FrmMovesAndChangesDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 521)
        Me.Controls.Add(Me._FrmMoveTabForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._FrmMoveTabForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._FrmMoveTabForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._FrmMoveTabForm_Toolbars_Dock_Area_Bottom)
        Me.IsMdiContainer = True
        Me.Name = "FrmMovesAndChangesDetail"
        Me.Text = "Moves and Changes"
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _FrmMoveTabForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmMoveTabForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmMoveTabForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmMoveTabForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
