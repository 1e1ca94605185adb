<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsolidateNumberPlansDetails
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
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("04d806e7-dc5b-4273-87bd-8b5e3016dd70"))
        Dim DockableControlPane12 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("84e4fae3-1f3c-4c6d-b7dc-b754e8a52409"), New System.Guid("ccfd704b-8d37-491a-8018-f19bc1e38661"), 0, New System.Guid("04d806e7-dc5b-4273-87bd-8b5e3016dd70"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("c5bfb2da-de81-40d4-88d8-d222c743b557"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("04d806e7-dc5b-4273-87bd-8b5e3016dd70"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0ff244bf-2555-482c-ba51-cd814f8020b7"), New System.Guid("5a0daab9-7580-4e83-b10b-3a637a6ee3bc"), 0, New System.Guid("c5bfb2da-de81-40d4-88d8-d222c743b557"), 0)
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("392f5dfd-092d-4c31-9b05-e225803fbb79"), New System.Guid("17cb506a-841e-4004-94de-ee6148176c55"), -1, New System.Guid("c5bfb2da-de81-40d4-88d8-d222c743b557"), 1)
        Dim DockAreaPane14 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("17cb506a-841e-4004-94de-ee6148176c55"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("5a0daab9-7580-4e83-b10b-3a637a6ee3bc"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("ccfd704b-8d37-491a-8018-f19bc1e38661"))
        Me.grpSelectNumberPlans = New System.Windows.Forms.GroupBox
        Me.LblDissolve = New System.Windows.Forms.Label
        Me.LblMaster = New System.Windows.Forms.Label
        Me.cmbDissolve = New System.Windows.Forms.ComboBox
        Me.cmbMaster = New System.Windows.Forms.ComboBox
        Me.amcSelectedMaster = New CAIRS.AddModifyDisplayControl
        Me.amcSelectedDissolve = New CAIRS.AddModifyDisplayControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.grpSelectNumberPlans.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSelectNumberPlans
        '
        Me.grpSelectNumberPlans.Controls.Add(Me.LblDissolve)
        Me.grpSelectNumberPlans.Controls.Add(Me.LblMaster)
        Me.grpSelectNumberPlans.Controls.Add(Me.cmbDissolve)
        Me.grpSelectNumberPlans.Controls.Add(Me.cmbMaster)
        Me.grpSelectNumberPlans.Location = New System.Drawing.Point(0, 18)
        Me.grpSelectNumberPlans.Name = "grpSelectNumberPlans"
        Me.grpSelectNumberPlans.Size = New System.Drawing.Size(867, 95)
        Me.grpSelectNumberPlans.TabIndex = 27
        Me.grpSelectNumberPlans.TabStop = False
        '
        'LblDissolve
        '
        Me.LblDissolve.AutoSize = True
        Me.LblDissolve.Location = New System.Drawing.Point(200, 20)
        Me.LblDissolve.Name = "LblDissolve"
        Me.LblDissolve.Size = New System.Drawing.Size(123, 13)
        Me.LblDissolve.TabIndex = 3
        Me.LblDissolve.Text = "Number Plan to Dissolve"
        '
        'LblMaster
        '
        Me.LblMaster.AutoSize = True
        Me.LblMaster.Location = New System.Drawing.Point(10, 20)
        Me.LblMaster.Name = "LblMaster"
        Me.LblMaster.Size = New System.Drawing.Size(103, 13)
        Me.LblMaster.TabIndex = 2
        Me.LblMaster.Text = "Master Number Plan"
        '
        'cmbDissolve
        '
        Me.cmbDissolve.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDissolve.FormattingEnabled = True
        Me.cmbDissolve.Location = New System.Drawing.Point(200, 40)
        Me.cmbDissolve.Name = "cmbDissolve"
        Me.cmbDissolve.Size = New System.Drawing.Size(180, 21)
        Me.cmbDissolve.TabIndex = 1
        '
        'cmbMaster
        '
        Me.cmbMaster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaster.FormattingEnabled = True
        Me.cmbMaster.Location = New System.Drawing.Point(10, 40)
        Me.cmbMaster.Name = "cmbMaster"
        Me.cmbMaster.Size = New System.Drawing.Size(180, 21)
        Me.cmbMaster.TabIndex = 0
        '
        'amcSelectedMaster
        '
        Me.amcSelectedMaster.BackColor = System.Drawing.Color.Silver
        Me.amcSelectedMaster.BannerImage = Nothing
        Me.amcSelectedMaster.BannerLabelText = Nothing
        Me.amcSelectedMaster.BannerVisible = False
        Me.amcSelectedMaster.Caption = Nothing
        Me.amcSelectedMaster.DefaultCustomDisplayDataset = Nothing
        Me.amcSelectedMaster.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSelectedMaster.DontRetrieveDropDown = Nothing
        Me.amcSelectedMaster.IsValidateParticularFields = False
        Me.amcSelectedMaster.Location = New System.Drawing.Point(0, 18)
        Me.amcSelectedMaster.LstLimitFieldVisibility = Nothing
        Me.amcSelectedMaster.ModelState = Nothing
        Me.amcSelectedMaster.Name = "amcSelectedMaster"
        Me.amcSelectedMaster.ShowBannerCaption = False
        Me.amcSelectedMaster.ShowCaption = True
        Me.amcSelectedMaster.ShowCardView = True
        Me.amcSelectedMaster.ShowImageSelectorOnByteField = True
        Me.amcSelectedMaster.Size = New System.Drawing.Size(426, 329)
        Me.amcSelectedMaster.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSelectedMaster.TabIndex = 28
        '
        'amcSelectedDissolve
        '
        Me.amcSelectedDissolve.BackColor = System.Drawing.Color.Silver
        Me.amcSelectedDissolve.BannerImage = Nothing
        Me.amcSelectedDissolve.BannerLabelText = Nothing
        Me.amcSelectedDissolve.BannerVisible = False
        Me.amcSelectedDissolve.Caption = Nothing
        Me.amcSelectedDissolve.DefaultCustomDisplayDataset = Nothing
        Me.amcSelectedDissolve.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSelectedDissolve.DontRetrieveDropDown = Nothing
        Me.amcSelectedDissolve.IsValidateParticularFields = False
        Me.amcSelectedDissolve.Location = New System.Drawing.Point(0, 18)
        Me.amcSelectedDissolve.LstLimitFieldVisibility = Nothing
        Me.amcSelectedDissolve.ModelState = Nothing
        Me.amcSelectedDissolve.Name = "amcSelectedDissolve"
        Me.amcSelectedDissolve.ShowBannerCaption = False
        Me.amcSelectedDissolve.ShowCaption = True
        Me.amcSelectedDissolve.ShowCardView = True
        Me.amcSelectedDissolve.ShowImageSelectorOnByteField = True
        Me.amcSelectedDissolve.Size = New System.Drawing.Size(436, 329)
        Me.amcSelectedDissolve.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSelectedDissolve.TabIndex = 29
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.BeforeButtons
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane12.DockedBefore = New System.Guid("17cb506a-841e-4004-94de-ee6148176c55")
        DockAreaPane12.FloatingLocation = New System.Drawing.Point(3315, 13)
        DockableControlPane12.Control = Me.grpSelectNumberPlans
        DockableControlPane12.OriginalControlBounds = New System.Drawing.Rectangle(441, 186, 156, 123)
        DockableControlPane12.Size = New System.Drawing.Size(100, 31)
        DockableControlPane12.Text = "Number Plans to Consolidate"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.Dynamic
        DockableControlPane2.Control = Me.amcSelectedMaster
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 867, 447)
        DockableControlPane2.Size = New System.Drawing.Size(42, 96)
        DockableControlPane2.Text = "Master Number Plan"
        DockableControlPane1.Control = Me.amcSelectedDissolve
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 867, 84)
        DockableControlPane1.Size = New System.Drawing.Size(43, 100)
        DockableControlPane1.Text = "Number Plan to Dissolve"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane1})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(57, 96)
        DockAreaPane12.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane12, DockableGroupPane1})
        DockAreaPane12.SelectedTabIndex = 1
        DockAreaPane12.Size = New System.Drawing.Size(867, 465)
        DockAreaPane12.UnfilledSize = New System.Drawing.Size(867, 96)
        DockAreaPane14.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.Dynamic
        DockAreaPane14.DockedBefore = New System.Guid("5a0daab9-7580-4e83-b10b-3a637a6ee3bc")
        DockAreaPane14.FloatingLocation = New System.Drawing.Point(3378, 264)
        DockAreaPane14.Size = New System.Drawing.Size(190, 109)
        DockAreaPane14.UnfilledSize = New System.Drawing.Size(100, 465)
        DockAreaPane9.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.Dynamic
        DockAreaPane9.DockedBefore = New System.Guid("ccfd704b-8d37-491a-8018-f19bc1e38661")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(3368, 260)
        DockAreaPane9.Size = New System.Drawing.Size(100, 100)
        DockAreaPane9.UnfilledSize = New System.Drawing.Size(100, 465)
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(3315, 13)
        DockAreaPane11.Size = New System.Drawing.Size(394, 96)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane12, DockAreaPane14, DockAreaPane9, DockAreaPane11})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SmallCaptionWithImageAndText
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.UseGroupLocationHint
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.SmartTab
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 465)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 30
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(867, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 465)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 31
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(867, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 32
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 465)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(867, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 33
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 34
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(867, 465)
        Me.WindowDockingArea1.TabIndex = 35
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSelectNumberPlans)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(867, 113)
        Me.DockableWindow1.TabIndex = 36
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.amcSelectedMaster)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 118)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(426, 347)
        Me.DockableWindow2.TabIndex = 37
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcSelectedDissolve)
        Me.DockableWindow3.Location = New System.Drawing.Point(431, 118)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(436, 347)
        Me.DockableWindow3.TabIndex = 38
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(190, 109)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(394, 96)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'FrmConsolidateNumberPlansDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 488)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Name = "FrmConsolidateNumberPlansDetails"
        Me.Text = "FrmUserDetails"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        Me.grpSelectNumberPlans.ResumeLayout(False)
        Me.grpSelectNumberPlans.PerformLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcSelectedMaster As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcSelectedDissolve As CAIRS.AddModifyDisplayControl

    Friend WithEvents grpSelectNumberPlans As System.Windows.Forms.GroupBox
    Friend WithEvents LblDissolve As System.Windows.Forms.Label
    Friend WithEvents LblMaster As System.Windows.Forms.Label
    Friend WithEvents cmbDissolve As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMaster As System.Windows.Forms.ComboBox
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
