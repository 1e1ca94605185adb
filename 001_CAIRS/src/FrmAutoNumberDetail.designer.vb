<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAutoNumberDetail
    Inherits CAIRS.FrmGenericEditDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("4453eefc-38e4-4944-955f-608ab4d48db6"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("c5c22096-0066-4aee-ba6e-a63bcc4aa9e0"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("4453eefc-38e4-4944-955f-608ab4d48db6"), -1)
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3c2c1048-f8b3-4f81-834a-3de8cde2c2c8"), New System.Guid("98401c42-3cec-4102-94b8-a9de6562610d"), 0, New System.Guid("c5c22096-0066-4aee-ba6e-a63bcc4aa9e0"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bc44e7e9-3681-416b-b07f-8e720ad5ab66"), New System.Guid("096d1665-11d5-48f5-b666-945074465cff"), -1, New System.Guid("c5c22096-0066-4aee-ba6e-a63bcc4aa9e0"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("ff0aab68-07f2-4649-826d-cca9dcafb5d3"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("4453eefc-38e4-4944-955f-608ab4d48db6"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3aad0018-94d3-4d94-98cb-ee7d1fc55b27"), New System.Guid("29f4ab4f-8c47-4f56-81d1-a498fad9b5f0"), 0, New System.Guid("ff0aab68-07f2-4649-826d-cca9dcafb5d3"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("27bd3a08-2445-4c70-8f22-a22b55698bfb"), New System.Guid("31a0219e-e93c-4dd4-9083-d61ecca45baa"), 0, New System.Guid("ff0aab68-07f2-4649-826d-cca9dcafb5d3"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("29f4ab4f-8c47-4f56-81d1-a498fad9b5f0"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("31a0219e-e93c-4dd4-9083-d61ecca45baa"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("98401c42-3cec-4102-94b8-a9de6562610d"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("096d1665-11d5-48f5-b666-945074465cff"))
        Me.grpMaskProperties = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcMaskProperties = New CAIRS.AddModifyDisplayControl()
        Me.grdLinkComponentIncrements = New CAIRS.GridControl()
        Me.grpMaskElements = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.MaskPartList1 = New Unique.WPFToolKit.UserControl.AutoNumber.MaskPartList()
        Me.grpExample = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtExample = New System.Windows.Forms.TextBox()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpMaskProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaskProperties.SuspendLayout()
        CType(Me.grpMaskElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaskElements.SuspendLayout()
        CType(Me.grpExample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExample.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMaskProperties
        '
        Me.grpMaskProperties.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedWithCaption
        Me.grpMaskProperties.Controls.Add(Me.amcMaskProperties)
        Me.grpMaskProperties.Location = New System.Drawing.Point(0, 19)
        Me.grpMaskProperties.Name = "grpMaskProperties"
        Me.grpMaskProperties.Size = New System.Drawing.Size(337, 321)
        Me.grpMaskProperties.TabIndex = 28
        Me.grpMaskProperties.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcMaskProperties
        '
        Me.amcMaskProperties.BackColor = System.Drawing.Color.White
        Me.amcMaskProperties.BannerImage = Nothing
        Me.amcMaskProperties.BannerLabelText = Nothing
        Me.amcMaskProperties.BannerVisible = False
        Me.amcMaskProperties.Caption = Nothing
        Me.amcMaskProperties.DefaultCustomDisplayDataset = Nothing
        Me.amcMaskProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcMaskProperties.DontRetrieveDropDown = Nothing
        Me.amcMaskProperties.IsValidateParticularFields = False
        Me.amcMaskProperties.Location = New System.Drawing.Point(2, 3)
        Me.amcMaskProperties.LstLimitFieldVisibility = Nothing
        Me.amcMaskProperties.ModelState = Nothing
        Me.amcMaskProperties.Name = "amcMaskProperties"
        Me.amcMaskProperties.ShowBannerCaption = False
        Me.amcMaskProperties.ShowCaption = False
        Me.amcMaskProperties.ShowCardView = True
        Me.amcMaskProperties.ShowImageSelectorOnByteField = True
        Me.amcMaskProperties.Size = New System.Drawing.Size(333, 316)
        Me.amcMaskProperties.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMaskProperties.TabIndex = 27
        '
        'grdLinkComponentIncrements
        '
        Me.grdLinkComponentIncrements.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdLinkComponentIncrements.Location = New System.Drawing.Point(0, 19)
        Me.grdLinkComponentIncrements.Name = "grdLinkComponentIncrements"
        Me.grdLinkComponentIncrements.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdLinkComponentIncrements.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdLinkComponentIncrements.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdLinkComponentIncrements.Size = New System.Drawing.Size(337, 215)
        Me.grdLinkComponentIncrements.TabIndex = 32
        '
        'grpMaskElements
        '
        Me.grpMaskElements.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedWithCaption
        Me.grpMaskElements.Controls.Add(Me.ElementHost1)
        Me.grpMaskElements.Location = New System.Drawing.Point(0, 19)
        Me.grpMaskElements.Name = "grpMaskElements"
        Me.grpMaskElements.Size = New System.Drawing.Size(508, 438)
        Me.grpMaskElements.TabIndex = 29
        Me.grpMaskElements.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(504, 433)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.MaskPartList1
        '
        'grpExample
        '
        Me.grpExample.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedWithCaption
        Me.grpExample.Controls.Add(Me.txtExample)
        Me.grpExample.Location = New System.Drawing.Point(0, 19)
        Me.grpExample.Name = "grpExample"
        Me.grpExample.Size = New System.Drawing.Size(508, 98)
        Me.grpExample.TabIndex = 30
        Me.grpExample.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'txtExample
        '
        Me.txtExample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExample.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExample.Location = New System.Drawing.Point(2, 3)
        Me.txtExample.Multiline = True
        Me.txtExample.Name = "txtExample"
        Me.txtExample.Size = New System.Drawing.Size(504, 93)
        Me.txtExample.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("29f4ab4f-8c47-4f56-81d1-a498fad9b5f0")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2883, 278)
        DockableControlPane1.Control = Me.grpMaskProperties
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(211, 151, 293, 132)
        DockableControlPane1.Size = New System.Drawing.Size(55, 71)
        DockableControlPane1.Text = "Mask Properties"
        DockableControlPane2.Control = Me.grdLinkComponentIncrements
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(446, 237, 221, 150)
        DockableControlPane2.Size = New System.Drawing.Size(100, 49)
        DockableControlPane2.Text = "Link Component Increments"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(55, 100)
        DockableControlPane3.Control = Me.grpMaskElements
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(572, 378, 293, 132)
        DockableControlPane3.Size = New System.Drawing.Size(53, 93)
        DockableControlPane3.Text = "Mask Elements"
        DockableControlPane4.Control = Me.grpExample
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(211, 397, 293, 132)
        DockableControlPane4.Size = New System.Drawing.Size(100, 24)
        DockableControlPane4.Text = "Example"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockableGroupPane2.SelectedTabIndex = 1
        DockableGroupPane2.Size = New System.Drawing.Size(83, 97)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableGroupPane2})
        DockAreaPane1.Size = New System.Drawing.Size(850, 579)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(350, 579)
        DockAreaPane2.DockedBefore = New System.Guid("31a0219e-e93c-4dd4-9083-d61ecca45baa")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(3363, 282)
        DockAreaPane2.Size = New System.Drawing.Size(327, 286)
        DockAreaPane3.DockedBefore = New System.Guid("98401c42-3cec-4102-94b8-a9de6562610d")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(3672, 276)
        DockAreaPane3.Size = New System.Drawing.Size(340, 97)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("096d1665-11d5-48f5-b666-945074465cff")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2883, 278)
        DockAreaPane4.Size = New System.Drawing.Size(350, 321)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(523, 403)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(3134, 320)
        DockAreaPane5.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 579)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(850, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 579)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(850, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 579)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(850, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 25
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 26
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpMaskProperties)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(337, 340)
        Me.DockableWindow1.TabIndex = 27
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdLinkComponentIncrements)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 345)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(337, 234)
        Me.DockableWindow2.TabIndex = 28
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpMaskElements)
        Me.DockableWindow3.Location = New System.Drawing.Point(342, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(508, 457)
        Me.DockableWindow3.TabIndex = 29
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(850, 579)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(327, 286)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(340, 97)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(350, 321)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpExample)
        Me.DockableWindow4.Location = New System.Drawing.Point(342, 462)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(508, 117)
        Me.DockableWindow4.TabIndex = 30
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea6.TabIndex = 27
        '
        'FrmAutoNumberDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 602)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmAutoNumberDetail"
        Me.Text = "FrmAutoNumberDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMaskProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaskProperties.ResumeLayout(False)
        CType(Me.grpMaskElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaskElements.ResumeLayout(False)
        CType(Me.grpExample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExample.ResumeLayout(False)
        Me.grpExample.PerformLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcMaskProperties As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpMaskProperties As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpExample As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpMaskElements As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents txtExample As System.Windows.Forms.TextBox
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend MaskPartList1 As Unique.WPFToolKit.UserControl.AutoNumber.MaskPartList
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Private WithEvents grdLinkComponentIncrements As CAIRS.GridControl
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
