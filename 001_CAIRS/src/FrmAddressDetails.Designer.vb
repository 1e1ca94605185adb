<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddressDetails
    Inherits CAIRS.CAIRSPopupForm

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
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.amcAddress = New CAIRS.AddModifyDisplayControl()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.CAIRSPopupForm_Fill_Panel = New System.Windows.Forms.Panel()
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CAIRSPopupForm_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(281, 223)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(200, 223)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'amcAddress
        '
        Me.amcAddress.BackColor = System.Drawing.Color.White
        Me.amcAddress.BannerImage = Nothing
        Me.amcAddress.BannerLabelText = Nothing
        Me.amcAddress.BannerVisible = False
        Me.amcAddress.Caption = "Address Details"
        Me.amcAddress.Location = New System.Drawing.Point(12, 6)
        Me.amcAddress.ModelState = Nothing
        Me.amcAddress.Name = "amcAddress"
        Me.amcAddress.ShowBannerCaption = False
        Me.amcAddress.ShowCaption = False
        Me.amcAddress.ShowCardView = True
        Me.amcAddress.ShowImageSelectorOnByteField = True
        Me.amcAddress.Size = New System.Drawing.Size(344, 216)
        Me.amcAddress.TabIndex = 9
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(CAIRS.CAIRSPopupForm)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1})
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance5.Image = My.Resources.Images.delete_final
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool2.SharedPropsInternal.Caption = "Delete"
        ButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2})
        '
        'CAIRSPopupForm_Fill_Panel
        '
        Me.CAIRSPopupForm_Fill_Panel.Controls.Add(Me.amcAddress)
        Me.CAIRSPopupForm_Fill_Panel.Controls.Add(Me.btnOk)
        Me.CAIRSPopupForm_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.CAIRSPopupForm_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CAIRSPopupForm_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CAIRSPopupForm_Fill_Panel.Location = New System.Drawing.Point(0, 25)
        Me.CAIRSPopupForm_Fill_Panel.Name = "CAIRSPopupForm_Fill_Panel"
        Me.CAIRSPopupForm_Fill_Panel.Size = New System.Drawing.Size(368, 258)
        Me.CAIRSPopupForm_Fill_Panel.TabIndex = 0
        '
        '_CAIRSPopupForm_Toolbars_Dock_Area_Left
        '
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.Name = "_CAIRSPopupForm_Toolbars_Dock_Area_Left"
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 258)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSPopupForm_Toolbars_Dock_Area_Right
        '
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(368, 25)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.Name = "_CAIRSPopupForm_Toolbars_Dock_Area_Right"
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 258)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSPopupForm_Toolbars_Dock_Area_Top
        '
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.Name = "_CAIRSPopupForm_Toolbars_Dock_Area_Top"
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(368, 25)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSPopupForm_Toolbars_Dock_Area_Bottom
        '
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 283)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.Name = "_CAIRSPopupForm_Toolbars_Dock_Area_Bottom"
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(368, 0)
        Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'FrmAddressDetails
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(368, 283)
        Me.Controls.Add(Me.CAIRSPopupForm_Fill_Panel)
        Me.Controls.Add(Me._CAIRSPopupForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._CAIRSPopupForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._CAIRSPopupForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._CAIRSPopupForm_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FrmAddressDetails"
        Me.ShowIcon = False
        Me.Text = "Address Details"
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CAIRSPopupForm_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents amcAddress As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents CAIRSPopupForm_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _CAIRSPopupForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSPopupForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSPopupForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSPopupForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

End Class
