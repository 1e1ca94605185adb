<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomReportTemplateDetail
    Inherits FrmGenericEditDetails

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                For Each bld As UIHelper.CustomReport.Builder In _bldList
                    bld.Dispose()
                Next bld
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("adcae75d-5d2b-4dbb-9443-a6266270c861"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("504af05f-4be2-4066-9a90-7e219fe8879c"), New System.Guid("0721af54-faba-48b4-8e85-329cc84c38d7"), 0, New System.Guid("adcae75d-5d2b-4dbb-9443-a6266270c861"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("190a25dc-df45-4151-800c-23dd2a961660"), New System.Guid("0246d6c7-f28f-4333-a70d-759fde4675fc"), -1, New System.Guid("adcae75d-5d2b-4dbb-9443-a6266270c861"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("80b17bf8-6a9e-4949-ac49-251526f6c4c3"), New System.Guid("b0dc350e-83bc-4463-a3f8-90d0f1b2445c"), -1, New System.Guid("adcae75d-5d2b-4dbb-9443-a6266270c861"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("21ea01c3-be9c-4e3b-b624-5316022b71db"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c3f0a989-bf1d-4df1-9e0b-f59eff925ddd"), New System.Guid("8d7ac261-e209-4473-9d02-3f5c1b4b1e03"), 0, New System.Guid("21ea01c3-be9c-4e3b-b624-5316022b71db"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("8d7ac261-e209-4473-9d02-3f5c1b4b1e03"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("b0dc350e-83bc-4463-a3f8-90d0f1b2445c"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("0246d6c7-f28f-4333-a70d-759fde4675fc"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("0721af54-faba-48b4-8e85-329cc84c38d7"))
        Me.amcTemplateInfo = New AddModifyDisplayControl()
        Me.amcGridSize = New AddModifyDisplayControl()
        Me.amcCellProperties = New AddModifyDisplayControl()
        Me.CustomReportGrid1 = New Unique.CAIRS.UI.CustomReport.Controls.CustomReportGrid()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcTemplateInfo
        '
        Me.amcTemplateInfo.BackColor = System.Drawing.Color.Silver
        Me.amcTemplateInfo.BannerImage = Nothing
        Me.amcTemplateInfo.BannerLabelText = Nothing
        Me.amcTemplateInfo.BannerVisible = False
        Me.amcTemplateInfo.Caption = Nothing
        Me.amcTemplateInfo.DefaultCustomDisplayDataset = Nothing
        Me.amcTemplateInfo.DontRetrieveDropDown = Nothing
        Me.amcTemplateInfo.Location = New System.Drawing.Point(0, 19)
        Me.amcTemplateInfo.ModelState = Nothing
        Me.amcTemplateInfo.Name = "amcTemplateInfo"
        Me.amcTemplateInfo.ShowBannerCaption = False
        Me.amcTemplateInfo.ShowCaption = True
        Me.amcTemplateInfo.ShowCardView = True
        Me.amcTemplateInfo.ShowImageSelectorOnByteField = True
        Me.amcTemplateInfo.Size = New System.Drawing.Size(395, 86)
        Me.amcTemplateInfo.SuspendDisplayCustomizationChangeSaving = False
        Me.amcTemplateInfo.TabIndex = 26
        '
        'amcGridSize
        '
        Me.amcGridSize.BackColor = System.Drawing.Color.Silver
        Me.amcGridSize.BannerImage = Nothing
        Me.amcGridSize.BannerLabelText = Nothing
        Me.amcGridSize.BannerVisible = False
        Me.amcGridSize.Caption = Nothing
        Me.amcGridSize.DefaultCustomDisplayDataset = Nothing
        Me.amcGridSize.DontRetrieveDropDown = Nothing
        Me.amcGridSize.Location = New System.Drawing.Point(0, 19)
        Me.amcGridSize.ModelState = Nothing
        Me.amcGridSize.Name = "amcGridSize"
        Me.amcGridSize.ShowBannerCaption = False
        Me.amcGridSize.ShowCaption = True
        Me.amcGridSize.ShowCardView = True
        Me.amcGridSize.ShowImageSelectorOnByteField = True
        Me.amcGridSize.Size = New System.Drawing.Size(395, 65)
        Me.amcGridSize.SuspendDisplayCustomizationChangeSaving = False
        Me.amcGridSize.TabIndex = 31
        '
        'amcCellProperties
        '
        Me.amcCellProperties.BackColor = System.Drawing.Color.Silver
        Me.amcCellProperties.BannerImage = Nothing
        Me.amcCellProperties.BannerLabelText = Nothing
        Me.amcCellProperties.BannerVisible = False
        Me.amcCellProperties.Caption = Nothing
        Me.amcCellProperties.DefaultCustomDisplayDataset = Nothing
        Me.amcCellProperties.DontRetrieveDropDown = Nothing
        Me.amcCellProperties.Location = New System.Drawing.Point(0, 19)
        Me.amcCellProperties.ModelState = Nothing
        Me.amcCellProperties.Name = "amcCellProperties"
        Me.amcCellProperties.ShowBannerCaption = False
        Me.amcCellProperties.ShowCaption = True
        Me.amcCellProperties.ShowCardView = True
        Me.amcCellProperties.ShowImageSelectorOnByteField = True
        Me.amcCellProperties.Size = New System.Drawing.Size(395, 367)
        Me.amcCellProperties.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCellProperties.TabIndex = 31
        '
        'CustomReportGrid1
        '
        Me.CustomReportGrid1.DataMember = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.CustomReportGrid1.DataSource = Nothing
        Me.CustomReportGrid1.Location = New System.Drawing.Point(0, 19)
        Me.CustomReportGrid1.Name = "CustomReportGrid1"
        Me.CustomReportGrid1.Size = New System.Drawing.Size(643, 566)
        Me.CustomReportGrid1.TabIndex = 30
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFastAnimation
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Large
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("21ea01c3-be9c-4e3b-b624-5316022b71db")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(536, 344)
        DockableControlPane1.Control = Me.amcTemplateInfo
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(77, 31, 510, 130)
        DockableControlPane1.Size = New System.Drawing.Size(100, 20)
        DockableControlPane1.Text = "General Information"
        DockableControlPane2.Control = Me.amcGridSize
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(276, 21, 226, 117)
        DockableControlPane2.Size = New System.Drawing.Size(100, 16)
        DockableControlPane2.Text = "Grid Size"
        DockableControlPane3.Control = Me.amcCellProperties
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(276, 213, 226, 91)
        DockableControlPane3.Size = New System.Drawing.Size(100, 74)
        DockableControlPane3.Text = "Properties - Selected Cells"
        DockableControlPane3.TextTab = "Cells"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.Size = New System.Drawing.Size(395, 585)
        DockAreaPane2.DockedBefore = New System.Guid("8d7ac261-e209-4473-9d02-3f5c1b4b1e03")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(-169, 355)
        DockableControlPane4.Control = Me.CustomReportGrid1
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 632, 402)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Template Setup"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(643, 585)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(522, 521)
        DockAreaPane3.DockedBefore = New System.Guid("b0dc350e-83bc-4463-a3f8-90d0f1b2445c")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(-169, 355)
        DockAreaPane3.Size = New System.Drawing.Size(474, 372)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane4.DockedBefore = New System.Guid("0246d6c7-f28f-4333-a70d-759fde4675fc")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(810, 510)
        DockAreaPane4.Size = New System.Drawing.Size(255, 295)
        DockAreaPane5.DockedBefore = New System.Guid("0721af54-faba-48b4-8e85-329cc84c38d7")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(907, 378)
        DockAreaPane5.Size = New System.Drawing.Size(259, 100)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(731, 160)
        DockAreaPane6.Size = New System.Drawing.Size(468, 424)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.PanesWithTransparency
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.DeferredLayout
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Dockable
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.SlideInTab
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 585)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1043, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 585)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1043, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 585)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1043, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcTemplateInfo)
        Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(395, 105)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.amcGridSize)
        Me.DockableWindow2.Location = New System.Drawing.Point(5, 110)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(395, 84)
        Me.DockableWindow2.TabIndex = 32
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcCellProperties)
        Me.DockableWindow3.Location = New System.Drawing.Point(5, 199)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(395, 386)
        Me.DockableWindow3.TabIndex = 33
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(643, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(400, 585)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.CustomReportGrid1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(643, 585)
        Me.DockableWindow4.TabIndex = 34
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(643, 585)
        Me.WindowDockingArea7.TabIndex = 30
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(474, 372)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(255, 295)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(259, 100)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(468, 424)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'FrmCustomReportTemplateDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 608)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCustomReportTemplateDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcTemplateInfo As AddModifyDisplayControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcGridSize As AddModifyDisplayControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcCellProperties As AddModifyDisplayControl
    Friend WithEvents CustomReportGrid1 As Unique.CAIRS.UI.CustomReport.Controls.CustomReportGrid
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
