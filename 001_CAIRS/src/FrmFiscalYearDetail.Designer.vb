<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFiscalYearDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("aea5ea45-de2a-4291-b49b-7ba557c70b71"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6df4b1f2-6556-447a-b080-4ad4fba433ad"), New System.Guid("1f1b5907-2761-4121-90b6-77e3f1f88732"), 0, New System.Guid("aea5ea45-de2a-4291-b49b-7ba557c70b71"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3bc79c6d-32e2-4b6f-b7cd-9485cfd52ddb"), New System.Guid("c6b648fe-d775-4a3d-af61-9efffec03fc3"), -1, New System.Guid("aea5ea45-de2a-4291-b49b-7ba557c70b71"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("3f8687af-e10f-4cd7-b04a-21cde900dc50"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("49e30a69-1824-4879-8978-6eb6100848e2"), New System.Guid("15496898-6e0c-4fa7-9786-018d0e51de51"), 0, New System.Guid("3f8687af-e10f-4cd7-b04a-21cde900dc50"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("1f1b5907-2761-4121-90b6-77e3f1f88732"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("15496898-6e0c-4fa7-9786-018d0e51de51"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c6b648fe-d775-4a3d-af61-9efffec03fc3"))
        Me.grpAccounts = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdAccounts = New CAIRS.GridControl
        Me.srchAccounts = New CAIRS.GridSearchControl
        Me.grpUnassignedAccounts = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdUnassignedAccounts = New CAIRS.GridControl
        Me.srchUnassignedAccounts = New CAIRS.GridSearchControl
        Me.grpFiscalYear = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcFiscalYear = New CAIRS.AddModifyDisplayControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccounts.SuspendLayout()
        CType(Me.grpUnassignedAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnassignedAccounts.SuspendLayout()
        CType(Me.grpFiscalYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFiscalYear.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAccounts
        '
        Me.grpAccounts.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSolid
        Me.grpAccounts.Controls.Add(Me.grdAccounts)
        Me.grpAccounts.Controls.Add(Me.srchAccounts)
        Me.grpAccounts.Location = New System.Drawing.Point(0, 19)
        Me.grpAccounts.Name = "grpAccounts"
        Me.grpAccounts.Size = New System.Drawing.Size(724, 230)
        Me.grpAccounts.TabIndex = 27
        Me.grpAccounts.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdAccounts
        '
        Me.grdAccounts.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccounts.Location = New System.Drawing.Point(2, 39)
        Me.grdAccounts.Name = "grdAccounts"
        Me.grdAccounts.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdAccounts.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAccounts.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccounts.Size = New System.Drawing.Size(720, 189)
        Me.grdAccounts.TabIndex = 1
        '
        'srchAccounts
        '
        Me.srchAccounts.BackColor = System.Drawing.SystemColors.Control
        Me.srchAccounts.BannerImage = Nothing
        Me.srchAccounts.BannerLabelText = "Accounts"
        Me.srchAccounts.CustomLinkText = "Next"
        Me.srchAccounts.CustomLinkVisible = False
        Me.srchAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAccounts.InitialSearchText = ""
        Me.srchAccounts.Location = New System.Drawing.Point(2, 3)
        Me.srchAccounts.Name = "srchAccounts"
        Me.srchAccounts.Size = New System.Drawing.Size(720, 36)
        Me.srchAccounts.TabIndex = 0
        '
        'grpUnassignedAccounts
        '
        Me.grpUnassignedAccounts.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSolid
        Me.grpUnassignedAccounts.Controls.Add(Me.grdUnassignedAccounts)
        Me.grpUnassignedAccounts.Controls.Add(Me.srchUnassignedAccounts)
        Me.grpUnassignedAccounts.Location = New System.Drawing.Point(0, 19)
        Me.grpUnassignedAccounts.Name = "grpUnassignedAccounts"
        Me.grpUnassignedAccounts.Size = New System.Drawing.Size(724, 226)
        Me.grpUnassignedAccounts.TabIndex = 29
        '
        'grdUnassignedAccounts
        '
        Me.grdUnassignedAccounts.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnassignedAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUnassignedAccounts.Location = New System.Drawing.Point(2, 36)
        Me.grdUnassignedAccounts.Name = "grdUnassignedAccounts"
        Me.grdUnassignedAccounts.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdUnassignedAccounts.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdUnassignedAccounts.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnassignedAccounts.Size = New System.Drawing.Size(720, 188)
        Me.grdUnassignedAccounts.TabIndex = 3
        '
        'srchUnassignedAccounts
        '
        Me.srchUnassignedAccounts.BackColor = System.Drawing.SystemColors.Control
        Me.srchUnassignedAccounts.BannerImage = Nothing
        Me.srchUnassignedAccounts.BannerLabelText = "Unassigned Accounts"
        Me.srchUnassignedAccounts.CustomLinkText = "Next"
        Me.srchUnassignedAccounts.CustomLinkVisible = False
        Me.srchUnassignedAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchUnassignedAccounts.InitialSearchText = ""
        Me.srchUnassignedAccounts.Location = New System.Drawing.Point(2, 0)
        Me.srchUnassignedAccounts.Name = "srchUnassignedAccounts"
        Me.srchUnassignedAccounts.Size = New System.Drawing.Size(720, 36)
        Me.srchUnassignedAccounts.TabIndex = 2
        '
        'grpFiscalYear
        '
        Me.grpFiscalYear.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSolid
        Me.grpFiscalYear.Controls.Add(Me.amcFiscalYear)
        Me.grpFiscalYear.Location = New System.Drawing.Point(0, 19)
        Me.grpFiscalYear.Name = "grpFiscalYear"
        Me.grpFiscalYear.Size = New System.Drawing.Size(181, 480)
        Me.grpFiscalYear.TabIndex = 26
        Me.grpFiscalYear.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcFiscalYear
        '
        Me.amcFiscalYear.BackColor = System.Drawing.Color.White
        Me.amcFiscalYear.BannerImage = Nothing
        Me.amcFiscalYear.BannerLabelText = Nothing
        Me.amcFiscalYear.BannerVisible = False
        Me.amcFiscalYear.Caption = Nothing
        Me.amcFiscalYear.DefaultCustomDisplayDataset = Nothing
        Me.amcFiscalYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcFiscalYear.DontRetrieveDropDown = Nothing
        Me.amcFiscalYear.IsValidateParticularFields = False
        Me.amcFiscalYear.Location = New System.Drawing.Point(2, 3)
        Me.amcFiscalYear.LstLimitFieldVisibility = Nothing
        Me.amcFiscalYear.ModelState = Nothing
        Me.amcFiscalYear.Name = "amcFiscalYear"
        Me.amcFiscalYear.ShowBannerCaption = False
        Me.amcFiscalYear.ShowCaption = False
        Me.amcFiscalYear.ShowCardView = True
        Me.amcFiscalYear.ShowImageSelectorOnByteField = True
        Me.amcFiscalYear.Size = New System.Drawing.Size(177, 475)
        Me.amcFiscalYear.SuspendDisplayCustomizationChangeSaving = False
        Me.amcFiscalYear.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.SmallHorizontal
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("3f8687af-e10f-4cd7-b04a-21cde900dc50")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(4005, 218)
        DockableControlPane1.Control = Me.grpAccounts
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(344, 302, 500, 178)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Accounts"
        DockableControlPane2.Control = Me.grpUnassignedAccounts
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(52, 227, 570, 257)
        DockableControlPane2.Size = New System.Drawing.Size(100, 99)
        DockableControlPane2.Text = "Unassigned Accounts"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(724, 499)
        DockAreaPane2.DockedBefore = New System.Guid("1f1b5907-2761-4121-90b6-77e3f1f88732")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(3201, 204)
        DockableControlPane3.Control = Me.grpFiscalYear
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(43, 33, 361, 208)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Fiscal Year"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(181, 499)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(303, 499)
        DockAreaPane3.DockedBefore = New System.Guid("15496898-6e0c-4fa7-9786-018d0e51de51")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(4005, 218)
        DockAreaPane3.Size = New System.Drawing.Size(557, 284)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(450, 563)
        DockAreaPane4.DockedBefore = New System.Guid("c6b648fe-d775-4a3d-af61-9efffec03fc3")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(3201, 204)
        DockAreaPane4.Size = New System.Drawing.Size(303, 219)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(910, 219)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(3670, 235)
        DockAreaPane5.Size = New System.Drawing.Size(553, 278)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SmallCaptionOnly
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Excel
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Solid3D
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 499)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(910, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 499)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(910, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 499)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(910, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpAccounts)
        Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(724, 249)
        Me.DockableWindow1.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpUnassignedAccounts)
        Me.DockableWindow2.Location = New System.Drawing.Point(5, 254)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(724, 245)
        Me.DockableWindow2.TabIndex = 30
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(181, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(729, 499)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(181, 499)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpFiscalYear)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(181, 499)
        Me.DockableWindow3.TabIndex = 31
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(557, 284)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(303, 219)
        Me.WindowDockingArea7.TabIndex = 31
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(181, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(553, 278)
        Me.WindowDockingArea4.TabIndex = 32
        '
        'FrmFiscalYearDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 522)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmFiscalYearDetail"
        Me.Text = "FrmFiscalYearDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccounts.ResumeLayout(False)
        CType(Me.grpUnassignedAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnassignedAccounts.ResumeLayout(False)
        CType(Me.grpFiscalYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFiscalYear.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpFiscalYear As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAccounts As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAccounts As CAIRS.GridControl
    Friend WithEvents srchAccounts As CAIRS.GridSearchControl
    Friend WithEvents amcFiscalYear As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpUnassignedAccounts As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdUnassignedAccounts As CAIRS.GridControl
    Friend WithEvents srchUnassignedAccounts As CAIRS.GridSearchControl
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
