<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMetadataDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("d8f1de80-7a4a-454b-954f-42f6d51541b4"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c706d263-eb62-4230-b9f2-6b2c6091a3b9"), New System.Guid("6decfea5-d609-4262-8f16-7a906a19dbea"), 0, New System.Guid("d8f1de80-7a4a-454b-954f-42f6d51541b4"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e22b604c-6022-4f19-b2e3-238e59120a46"), New System.Guid("fb84ba66-fa1a-4eb0-8619-4d5d29b9e476"), -1, New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bf94833f-e592-4497-bf9d-17267c84fbb6"), New System.Guid("f1e45c07-85d2-45f7-a389-b201a0e3fbf3"), 0, New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3a036373-3be4-45a0-b3cf-355ef0a62f57"), New System.Guid("856a5a16-dd99-4c5b-932b-73f7d9a2e6a0"), -1, New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a4749e57-1455-4302-adad-66d8198c3dda"), New System.Guid("d5942803-6b48-4285-8869-5c1bb96679b9"), -1, New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f1e45c07-85d2-45f7-a389-b201a0e3fbf3"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("6decfea5-d609-4262-8f16-7a906a19dbea"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("856a5a16-dd99-4c5b-932b-73f7d9a2e6a0"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d5942803-6b48-4285-8869-5c1bb96679b9"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fb84ba66-fa1a-4eb0-8619-4d5d29b9e476"))
        Me.grpMetadata = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcMetadata = New CAIRS.AddModifyDisplayControl()
        Me.grpMenuDetail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHostMenuControl = New System.Windows.Forms.Integration.ElementHost()
        Me.MenuConfigControl1 = New Unique.CAIRS.WPF.Areas.MetaUI.MenuConfigControl()
        Me.txtStandardJSON = New System.Windows.Forms.RichTextBox()
        Me.txtCustomJSON = New System.Windows.Forms.RichTextBox()
        Me.ElementHostDbSchemaControl = New System.Windows.Forms.Integration.ElementHost()
        Me.SchemaRootConfigControl1 = New Unique.CAIRS.WPF.Areas.MetaUI.SchemaRootConfigControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.grpDBSchema = New Infragistics.Win.Misc.UltraGroupBox()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.grpMetadata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMetadata.SuspendLayout()
        CType(Me.grpMenuDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMenuDetail.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        CType(Me.grpDBSchema, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDBSchema.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMetadata
        '
        Me.grpMetadata.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpMetadata.Controls.Add(Me.amcMetadata)
        Me.grpMetadata.Location = New System.Drawing.Point(0, 19)
        Me.grpMetadata.Name = "grpMetadata"
        Me.grpMetadata.Size = New System.Drawing.Size(301, 552)
        Me.grpMetadata.TabIndex = 21
        Me.grpMetadata.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcMetadata
        '
        Me.amcMetadata.BackColor = System.Drawing.Color.White
        Me.amcMetadata.BannerImage = Nothing
        Me.amcMetadata.BannerLabelText = Nothing
        Me.amcMetadata.BannerVisible = False
        Me.amcMetadata.Caption = Nothing
        Me.amcMetadata.DefaultCustomDisplayDataset = Nothing
        Me.amcMetadata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcMetadata.DontRetrieveDropDown = Nothing
        Me.amcMetadata.IsValidateParticularFields = False
        Me.amcMetadata.Location = New System.Drawing.Point(2, 3)
        Me.amcMetadata.LstLimitFieldVisibility = Nothing
        Me.amcMetadata.ModelState = Nothing
        Me.amcMetadata.Name = "amcMetadata"
        Me.amcMetadata.ShowBannerCaption = False
        Me.amcMetadata.ShowCaption = False
        Me.amcMetadata.ShowCardView = True
        Me.amcMetadata.ShowImageSelectorOnByteField = True
        Me.amcMetadata.Size = New System.Drawing.Size(297, 547)
        Me.amcMetadata.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMetadata.TabIndex = 0
        '
        'grpMenuDetail
        '
        Me.grpMenuDetail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpMenuDetail.Controls.Add(Me.ElementHostMenuControl)
        Me.grpMenuDetail.Location = New System.Drawing.Point(0, 19)
        Me.grpMenuDetail.Name = "grpMenuDetail"
        Me.grpMenuDetail.Size = New System.Drawing.Size(652, 527)
        Me.grpMenuDetail.TabIndex = 22
        Me.grpMenuDetail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHostMenuControl
        '
        Me.ElementHostMenuControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHostMenuControl.Location = New System.Drawing.Point(2, 3)
        Me.ElementHostMenuControl.Name = "ElementHostMenuControl"
        Me.ElementHostMenuControl.Size = New System.Drawing.Size(648, 522)
        Me.ElementHostMenuControl.TabIndex = 0
        Me.ElementHostMenuControl.Text = "ElementHostMenuControl"
        Me.ElementHostMenuControl.Child = Me.MenuConfigControl1
        '
        'txtStandardJSON
        '
        Me.txtStandardJSON.Location = New System.Drawing.Point(0, 19)
        Me.txtStandardJSON.Name = "txtStandardJSON"
        Me.txtStandardJSON.Size = New System.Drawing.Size(652, 527)
        Me.txtStandardJSON.TabIndex = 30
        Me.txtStandardJSON.Text = ""
        '
        'txtCustomJSON
        '
        Me.txtCustomJSON.Location = New System.Drawing.Point(0, 19)
        Me.txtCustomJSON.Name = "txtCustomJSON"
        Me.txtCustomJSON.Size = New System.Drawing.Size(652, 527)
        Me.txtCustomJSON.TabIndex = 31
        Me.txtCustomJSON.Text = ""
        '
        'ElementHostDbSchemaControl
        '
        Me.ElementHostDbSchemaControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHostDbSchemaControl.Location = New System.Drawing.Point(2, 3)
        Me.ElementHostDbSchemaControl.Name = "ElementHostDbSchemaControl"
        Me.ElementHostDbSchemaControl.Size = New System.Drawing.Size(648, 522)
        Me.ElementHostDbSchemaControl.TabIndex = 30
        Me.ElementHostDbSchemaControl.Text = "ElementHostDbSchemaControl"
        Me.ElementHostDbSchemaControl.Child = Me.SchemaRootConfigControl1
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fastest
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("252f57b5-9e60-4514-a13e-76641725fe27")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1574, 368)
        DockableControlPane1.Control = Me.grpMetadata
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(89, 102, 242, 231)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Metadata"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(301, 571)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("f1e45c07-85d2-45f7-a389-b201a0e3fbf3")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2581, 383)
        DockableControlPane2.Control = Me.grpDBSchema
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 559, 330)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "DB Schema"
        DockableControlPane3.Control = Me.grpMenuDetail
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(550, 132, 242, 231)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Menu"
        DockableControlPane4.Control = Me.txtStandardJSON
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 478, 309)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Standard JSON Data"
        DockableControlPane5.Control = Me.txtCustomJSON
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(153, 34, 652, 527)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Custom JSON Data"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3, DockableControlPane4, DockableControlPane5})
        DockAreaPane2.Size = New System.Drawing.Size(652, 571)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(672, 550)
        DockAreaPane4.DockedBefore = New System.Guid("6decfea5-d609-4262-8f16-7a906a19dbea")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2581, 383)
        DockAreaPane4.Size = New System.Drawing.Size(433, 321)
        DockAreaPane5.DockedBefore = New System.Guid("856a5a16-dd99-4c5b-932b-73f7d9a2e6a0")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1574, 368)
        DockAreaPane5.Size = New System.Drawing.Size(363, 228)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(363, 533)
        DockAreaPane6.DockedBefore = New System.Guid("d5942803-6b48-4285-8869-5c1bb96679b9")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2174, 368)
        DockAreaPane6.Size = New System.Drawing.Size(602, 353)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(2149, 319)
        DockAreaPane7.Size = New System.Drawing.Size(500, 379)
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2246, 371)
        DockAreaPane8.Size = New System.Drawing.Size(402, 296)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TransparentLayeredWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.PanesEvenlyByDockArea
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(958, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(958, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(958, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpMetadata)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(301, 571)
        Me.DockableWindow1.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(306, 571)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(306, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(652, 571)
        Me.WindowDockingArea4.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpMenuDetail)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(652, 548)
        Me.DockableWindow3.TabIndex = 32
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.txtStandardJSON)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(652, 548)
        Me.DockableWindow4.TabIndex = 33
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.txtCustomJSON)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(652, 548)
        Me.DockableWindow5.TabIndex = 34
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(433, 321)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(363, 228)
        Me.WindowDockingArea1.TabIndex = 30
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(602, 353)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(500, 379)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'grpDBSchema
        '
        Me.grpDBSchema.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpDBSchema.Controls.Add(Me.ElementHostDbSchemaControl)
        Me.grpDBSchema.Location = New System.Drawing.Point(0, 19)
        Me.grpDBSchema.Name = "grpDBSchema"
        Me.grpDBSchema.Size = New System.Drawing.Size(652, 527)
        Me.grpDBSchema.TabIndex = 31
        Me.grpDBSchema.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(402, 296)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpDBSchema)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(652, 548)
        Me.DockableWindow2.TabIndex = 31
        '
        'FrmMetadataDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(958, 594)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmMetadataDetail"
        Me.Text = "Metadata Detail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMetadata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMetadata.ResumeLayout(False)
        CType(Me.grpMenuDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMenuDetail.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        CType(Me.grpDBSchema, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDBSchema.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMetadata As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpMenuDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcMetadata As AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents ElementHostMenuControl As System.Windows.Forms.Integration.ElementHost
    Friend MenuConfigControl1 As Unique.CAIRS.WPF.Areas.MetaUI.MenuConfigControl
    Friend WithEvents ElementHostDbSchemaControl As System.Windows.Forms.Integration.ElementHost
    Friend SchemaRootConfigControl1 As Unique.CAIRS.WPF.Areas.MetaUI.SchemaRootConfigControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents txtStandardJSON As RichTextBox
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents txtCustomJSON As RichTextBox
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpDBSchema As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
