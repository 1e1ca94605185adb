<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchPortAddRange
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
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSwitchPortAddRange))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("074e3a48-918e-4ce8-9448-8d322b9ecebe"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0149a4d4-0e47-40ac-bbe2-ae4cd06fb713"), New System.Guid("b42050e9-faa9-4f21-a42a-36e674b8366a"), 0, New System.Guid("074e3a48-918e-4ce8-9448-8d322b9ecebe"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("ce95b5c5-c482-4655-8746-1ccf9f64a82a"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e66d78c7-5a24-43f0-b744-cf890fe31949"), New System.Guid("5a381427-1ec9-40b0-8eb4-2a768b942e51"), 0, New System.Guid("ce95b5c5-c482-4655-8746-1ccf9f64a82a"), 0)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("adc5bf0c-8aa1-495e-a687-5102fc5973c0"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3388a0a7-59b4-4b50-8da7-482beb0def47"), New System.Guid("2213a3ec-0a12-41ad-b0e2-d077382575fd"), -1, New System.Guid("adc5bf0c-8aa1-495e-a687-5102fc5973c0"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2213a3ec-0a12-41ad-b0e2-d077382575fd"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5a381427-1ec9-40b0-8eb4-2a768b942e51"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b42050e9-faa9-4f21-a42a-36e674b8366a"))
        Me.amcPortRange = New AddModifyDisplayControl
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnGeneratePreview = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.grdPreview = New GridControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmSwitchPortAddRangeAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcPortRange
        '
        Me.amcPortRange.BackColor = System.Drawing.Color.Silver
        Me.amcPortRange.BannerImage = Nothing
        Me.amcPortRange.BannerLabelText = Nothing
        Me.amcPortRange.BannerVisible = False
        Me.amcPortRange.Caption = Nothing
        Me.amcPortRange.DefaultCustomDisplayDataset = Nothing
        Me.amcPortRange.DontRetrieveDropDown = Nothing
        Me.amcPortRange.IsValidateParticularFields = False
        Me.amcPortRange.Location = New System.Drawing.Point(0, 23)
        Me.amcPortRange.LstLimitFieldVisibility = Nothing
        Me.amcPortRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.amcPortRange.ModelState = Nothing
        Me.amcPortRange.Name = "amcPortRange"
        Me.amcPortRange.ShowBannerCaption = False
        Me.amcPortRange.ShowCaption = True
        Me.amcPortRange.ShowCardView = True
        Me.amcPortRange.ShowImageSelectorOnByteField = True
        Me.amcPortRange.Size = New System.Drawing.Size(813, 180)
        Me.amcPortRange.SuspendDisplayCustomizationChangeSaving = False
        Me.amcPortRange.TabIndex = 0
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSolidBorders
        Me.UltraGroupBox1.Controls.Add(Me.btnGeneratePreview)
        Me.UltraGroupBox1.Controls.Add(Me.btnCancel)
        Me.UltraGroupBox1.Controls.Add(Me.btnOK)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 23)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(813, 88)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'btnGeneratePreview
        '
        Me.btnGeneratePreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGeneratePreview.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010CommandLink
        Me.btnGeneratePreview.Location = New System.Drawing.Point(430, 55)
        Me.btnGeneratePreview.Name = "btnGeneratePreview"
        Me.btnGeneratePreview.Size = New System.Drawing.Size(157, 30)
        Me.btnGeneratePreview.TabIndex = 3
        Me.btnGeneratePreview.Text = "&Generate Preview"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010CommandLink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(704, 55)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010CommandLink
        Me.btnOK.Location = New System.Drawing.Point(593, 55)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(105, 30)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        appearance1.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel1.Appearance = appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 2)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(797, 50)
        Me.UltraLabel1.TabIndex = 6
        Me.UltraLabel1.Text = resources.GetString("UltraLabel1.Text")
        '
        'grdPreview
        '
        Me.grdPreview.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreview.Location = New System.Drawing.Point(0, 23)
        Me.grdPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grdPreview.Name = "grdPreview"
        Me.grdPreview.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPreview.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPreview.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreview.Size = New System.Drawing.Size(813, 192)
        Me.grdPreview.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane3.DockedBefore = New System.Guid("ce95b5c5-c482-4655-8746-1ccf9f64a82a")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(-19, 179)
        DockableControlPane1.Control = Me.amcPortRange
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(43, 27, 500, 321)
        DockableControlPane1.Size = New System.Drawing.Size(100, 62)
        DockableControlPane1.Text = "Configure Port Range"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane3.Size = New System.Drawing.Size(813, 203)
        DockAreaPane4.DockedBefore = New System.Guid("adc5bf0c-8aa1-495e-a687-5102fc5973c0")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(6, 682)
        DockableControlPane2.Control = Me.UltraGroupBox1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 500, 831, 93)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Controls and Help"
        DockAreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane4.Size = New System.Drawing.Size(813, 111)
        DockAreaPane1.DockedBefore = New System.Guid("2213a3ec-0a12-41ad-b0e2-d077382575fd")
        DockableControlPane3.Control = Me.grdPreview
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 240, 716, 261)
        DockableControlPane3.Size = New System.Drawing.Size(100, 64)
        DockableControlPane3.Text = "Preview"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane1.Size = New System.Drawing.Size(813, 215)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(851, 480)
        DockAreaPane2.DockedBefore = New System.Guid("5a381427-1ec9-40b0-8eb4-2a768b942e51")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1527, 426)
        DockAreaPane2.Size = New System.Drawing.Size(351, 100)
        DockAreaPane6.DockedBefore = New System.Guid("b42050e9-faa9-4f21-a42a-36e674b8366a")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(6, 682)
        DockAreaPane6.Size = New System.Drawing.Size(851, 111)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(-19, 179)
        DockAreaPane5.Size = New System.Drawing.Size(851, 232)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(851, 480)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane3, DockAreaPane4, DockAreaPane1, DockAreaPane2, DockAreaPane6, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TranslucentImage
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SplitWithTabsEqual
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.UltraFlat
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2005PropertyPad
        '
        '_FrmSwitchPortAddRangeUnpinnedTabAreaLeft
        '
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Name = "_FrmSwitchPortAddRangeUnpinnedTabAreaLeft"
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 593)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaLeft.TabIndex = 2
        '
        '_FrmSwitchPortAddRangeUnpinnedTabAreaRight
        '
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Location = New System.Drawing.Point(925, 0)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Name = "_FrmSwitchPortAddRangeUnpinnedTabAreaRight"
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 593)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaRight.TabIndex = 3
        '
        '_FrmSwitchPortAddRangeUnpinnedTabAreaTop
        '
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Name = "_FrmSwitchPortAddRangeUnpinnedTabAreaTop"
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.Size = New System.Drawing.Size(925, 0)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaTop.TabIndex = 4
        '
        '_FrmSwitchPortAddRangeUnpinnedTabAreaBottom
        '
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 593)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Name = "_FrmSwitchPortAddRangeUnpinnedTabAreaBottom"
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.Size = New System.Drawing.Size(925, 0)
        Me._FrmSwitchPortAddRangeUnpinnedTabAreaBottom.TabIndex = 5
        '
        '_FrmSwitchPortAddRangeAutoHideControl
        '
        Me._FrmSwitchPortAddRangeAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmSwitchPortAddRangeAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmSwitchPortAddRangeAutoHideControl.Name = "_FrmSwitchPortAddRangeAutoHideControl"
        Me._FrmSwitchPortAddRangeAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmSwitchPortAddRangeAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmSwitchPortAddRangeAutoHideControl.TabIndex = 6
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(813, 208)
        Me.WindowDockingArea1.TabIndex = 9
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcPortRange)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(813, 203)
        Me.DockableWindow3.TabIndex = 10
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.UltraGroupBox1)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(813, 111)
        Me.DockableWindow1.TabIndex = 11
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdPreview)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(813, 215)
        Me.DockableWindow2.TabIndex = 12
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 423)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(813, 116)
        Me.WindowDockingArea3.TabIndex = 8
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 208)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(813, 215)
        Me.WindowDockingArea4.TabIndex = 7
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 385)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(351, 100)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(851, 111)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(851, 232)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'FrmSwitchPortAddRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 539)
        Me.Controls.Add(Me._FrmSwitchPortAddRangeAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmSwitchPortAddRange"
        Me.Text = "Add Port Range"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents amcPortRange As AddModifyDisplayControl
    Friend WithEvents btnGeneratePreview As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmSwitchPortAddRangeUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmSwitchPortAddRangeUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmSwitchPortAddRangeUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmSwitchPortAddRangeUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmSwitchPortAddRangeAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grdPreview As GridControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
