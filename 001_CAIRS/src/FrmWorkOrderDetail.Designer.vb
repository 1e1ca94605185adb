<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWorkOrderDetail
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
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("fc022993-7173-4fd8-8db8-970dabe8c778"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3e38019e-7fd9-4df5-afac-04ae045b544e"), New System.Guid("761cf834-9812-44b1-9aca-b6f6c6e17209"), 0, New System.Guid("fc022993-7173-4fd8-8db8-970dabe8c778"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8458da65-2e0f-4cf3-b715-9550f2109afd"), New System.Guid("e463f945-d1bc-4e11-9d8e-b3eaea95fa6c"), 0, New System.Guid("fc022993-7173-4fd8-8db8-970dabe8c778"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("4520744c-adad-4677-aa9b-db93239b7488"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c3c97210-97ef-45e3-84d4-d44016e98e4f"), New System.Guid("14ee9292-81d2-4fd2-b84e-8f5d9f0df550"), -1, New System.Guid("4520744c-adad-4677-aa9b-db93239b7488"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("23a0a6ff-ba17-413b-8425-f2cbb5add751"), New System.Guid("e22e6645-2f49-439b-a596-fadc62b225dc"), 0, New System.Guid("4520744c-adad-4677-aa9b-db93239b7488"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e463f945-d1bc-4e11-9d8e-b3eaea95fa6c"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("761cf834-9812-44b1-9aca-b6f6c6e17209"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e22e6645-2f49-439b-a596-fadc62b225dc"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("14ee9292-81d2-4fd2-b84e-8f5d9f0df550"))
        Me.amcOrderInfo = New CAIRS.AddModifyDisplayControl()
        Me.cntWorkFlowCustomFields = New Unique.CAIRS.UI.OrderWorkFlow()
        Me.cntEquipmentAndServices = New CAIRS.EquipmentOrServicesControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmWorkOrderDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WorkOrderComponentControl1 = New CAIRS.WorkOrderComponentControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcOrderInfo
        '
        Me.amcOrderInfo.AutoScroll = True
        Me.amcOrderInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcOrderInfo.BackColor = System.Drawing.Color.White
        Me.amcOrderInfo.BannerImage = Nothing
        Me.amcOrderInfo.BannerLabelText = Nothing
        Me.amcOrderInfo.BannerVisible = False
        Me.amcOrderInfo.Caption = Nothing
        Me.amcOrderInfo.DefaultCustomDisplayDataset = Nothing
        Me.amcOrderInfo.DontRetrieveDropDown = Nothing
        Me.amcOrderInfo.IsValidateParticularFields = False
        Me.amcOrderInfo.Location = New System.Drawing.Point(0, 19)
        Me.amcOrderInfo.LstLimitFieldVisibility = Nothing
        Me.amcOrderInfo.ModelState = Nothing
        Me.amcOrderInfo.Name = "amcOrderInfo"
        Me.amcOrderInfo.ShowBannerCaption = False
        Me.amcOrderInfo.ShowCaption = True
        Me.amcOrderInfo.ShowCardView = True
        Me.amcOrderInfo.ShowImageSelectorOnByteField = True
        Me.amcOrderInfo.Size = New System.Drawing.Size(324, 130)
        Me.amcOrderInfo.SuspendDisplayCustomizationChangeSaving = False
        Me.amcOrderInfo.TabIndex = 21
        '
        'cntWorkFlowCustomFields
        '
        Me.cntWorkFlowCustomFields.Location = New System.Drawing.Point(0, 19)
        Me.cntWorkFlowCustomFields.Name = "cntWorkFlowCustomFields"
        Me.cntWorkFlowCustomFields.Size = New System.Drawing.Size(324, 359)
        Me.cntWorkFlowCustomFields.TabIndex = 0
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(0, 19)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(499, 332)
        Me.cntEquipmentAndServices.TabIndex = 2
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.FiftyMilliseconds
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("4520744c-adad-4677-aa9b-db93239b7488")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2142, 491)
        DockableControlPane1.Control = Me.amcOrderInfo
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 11, 418, 187)
        DockableControlPane1.Size = New System.Drawing.Size(100, 37)
        DockableControlPane1.Text = "Order Header"
        DockableControlPane2.Control = Me.cntWorkFlowCustomFields
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(35, 148, 313, 439)
        DockableControlPane2.Size = New System.Drawing.Size(100, 97)
        DockableControlPane2.Text = "Order Information"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.Size = New System.Drawing.Size(324, 532)
        DockAreaPane2.DockedBefore = New System.Guid("e463f945-d1bc-4e11-9d8e-b3eaea95fa6c")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2678, 518)
        DockableControlPane3.Control = Me.WorkOrderComponentControl1
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 591, 272)
        DockableControlPane3.Size = New System.Drawing.Size(100, 10)
        DockableControlPane3.Text = "Components"
        DockableControlPane4.Control = Me.cntEquipmentAndServices
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(323, 46, 508, 216)
        DockableControlPane4.Size = New System.Drawing.Size(99, 20)
        DockableControlPane4.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(499, 532)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(318, 662)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane3.DockedBefore = New System.Guid("761cf834-9812-44b1-9aca-b6f6c6e17209")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2142, 491)
        DockAreaPane3.Size = New System.Drawing.Size(275, 299)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(743, 304)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("e22e6645-2f49-439b-a596-fadc62b225dc")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2187, 491)
        DockAreaPane4.Size = New System.Drawing.Size(259, 100)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(636, 222)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2395, 446)
        DockAreaPane5.Size = New System.Drawing.Size(817, 406)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(743, 304)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2617, 437)
        DockAreaPane6.Size = New System.Drawing.Size(381, 203)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredShadowed
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.ExtendTabGroupsToContainerEdges
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.ExcelProduction
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmWorkOrderDetailUnpinnedTabAreaLeft
        '
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.Name = "_FrmWorkOrderDetailUnpinnedTabAreaLeft"
        CType(Me._FrmWorkOrderDetailUnpinnedTabAreaLeft, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 532)
        Me._FrmWorkOrderDetailUnpinnedTabAreaLeft.TabIndex = 2
        '
        '_FrmWorkOrderDetailUnpinnedTabAreaRight
        '
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(828, 0)
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.Name = "_FrmWorkOrderDetailUnpinnedTabAreaRight"
        CType(Me._FrmWorkOrderDetailUnpinnedTabAreaRight, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 532)
        Me._FrmWorkOrderDetailUnpinnedTabAreaRight.TabIndex = 3
        '
        '_FrmWorkOrderDetailUnpinnedTabAreaTop
        '
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.Name = "_FrmWorkOrderDetailUnpinnedTabAreaTop"
        CType(Me._FrmWorkOrderDetailUnpinnedTabAreaTop, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(828, 0)
        Me._FrmWorkOrderDetailUnpinnedTabAreaTop.TabIndex = 4
        '
        '_FrmWorkOrderDetailUnpinnedTabAreaBottom
        '
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 532)
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.Name = "_FrmWorkOrderDetailUnpinnedTabAreaBottom"
        CType(Me._FrmWorkOrderDetailUnpinnedTabAreaBottom, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(828, 0)
        Me._FrmWorkOrderDetailUnpinnedTabAreaBottom.TabIndex = 5
        '
        '_FrmWorkOrderDetailAutoHideControl
        '
        Me._FrmWorkOrderDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmWorkOrderDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmWorkOrderDetailAutoHideControl.Name = "_FrmWorkOrderDetailAutoHideControl"
        CType(Me._FrmWorkOrderDetailAutoHideControl, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me._FrmWorkOrderDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmWorkOrderDetailAutoHideControl.TabIndex = 6
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcOrderInfo)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        CType(Me.DockableWindow1, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(324, 146)
        Me.DockableWindow1.TabIndex = 32
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.cntWorkFlowCustomFields)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 151)
        Me.DockableWindow2.Name = "DockableWindow2"
        CType(Me.DockableWindow2, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(324, 381)
        Me.DockableWindow2.TabIndex = 33
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.cntEquipmentAndServices)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 181)
        Me.DockableWindow3.Name = "DockableWindow3"
        CType(Me.DockableWindow3, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(499, 351)
        Me.DockableWindow3.TabIndex = 35
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        CType(Me.WindowDockingArea3, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(329, 532)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(329, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        CType(Me.WindowDockingArea5, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(499, 532)
        Me.WindowDockingArea5.TabIndex = 31
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        CType(Me.WindowDockingArea8, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(275, 299)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        CType(Me.WindowDockingArea4, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(259, 100)
        Me.WindowDockingArea4.TabIndex = 34
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        CType(Me.WindowDockingArea7, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(817, 406)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WorkOrderComponentControl1
        '
        Me.WorkOrderComponentControl1.Location = New System.Drawing.Point(0, 19)
        Me.WorkOrderComponentControl1.Name = "WorkOrderComponentControl1"
        Me.WorkOrderComponentControl1.Size = New System.Drawing.Size(499, 157)
        Me.WorkOrderComponentControl1.TabIndex = 32
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        CType(Me.WindowDockingArea1, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(381, 203)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.WorkOrderComponentControl1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        CType(Me.DockableWindow4, Infragistics.Win.ManagedContainerControlBase).Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(499, 176)
        Me.DockableWindow4.TabIndex = 34
        '
        'FrmWorkOrderDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 555)
        Me.Controls.Add(Me._FrmWorkOrderDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmWorkOrderDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmWorkOrderDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmWorkOrderDetailUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmWorkOrderDetailUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmWorkOrderDetail"
        Me.Text = "FrmWorkOrderDetail"
        Me.Controls.SetChildIndex(Me._FrmWorkOrderDetailUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmWorkOrderDetailUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmWorkOrderDetailUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmWorkOrderDetailUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmWorkOrderDetailAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cntWorkFlowCustomFields As Unique.CAIRS.UI.OrderWorkFlow
    Friend WithEvents cntEquipmentAndServices As CAIRS.EquipmentOrServicesControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmWorkOrderDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmWorkOrderDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmWorkOrderDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmWorkOrderDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmWorkOrderDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcOrderInfo As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WorkOrderComponentControl1 As CAIRS.WorkOrderComponentControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
