<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingFundedProgramDetail
    Inherits FrmGenericEditDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("e0b16832-eb00-4da3-895b-08ec3e67b66c"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d58f0395-72f1-4cb0-8566-f7d7488dd2ef"), New System.Guid("f22581e3-0bab-40fe-aeae-96036917af42"), 0, New System.Guid("e0b16832-eb00-4da3-895b-08ec3e67b66c"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("f1e01691-1dac-494b-9e2d-6b350e4e02bd"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bfc59a9b-9c98-4aa9-824d-1b1b6f1639c7"), New System.Guid("82524844-c20e-4533-af7c-39657f472e10"), 0, New System.Guid("f1e01691-1dac-494b-9e2d-6b350e4e02bd"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("bf48667e-3f8f-417c-aa5c-8b5e4f1637e8"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("83257766-4147-493d-bcae-093a9d6e1b9b"), New System.Guid("099c313d-bd9b-489b-bc4d-457b52849c22"), 0, New System.Guid("bf48667e-3f8f-417c-aa5c-8b5e4f1637e8"), 0)
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("099c313d-bd9b-489b-bc4d-457b52849c22"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("82524844-c20e-4533-af7c-39657f472e10"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f22581e3-0bab-40fe-aeae-96036917af42"))
        Me.amcFundedProgram = New AddModifyDisplayControl()
        Me.grdAccountAssoc = New GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcFundedProgram
        '
        Me.amcFundedProgram.BackColor = System.Drawing.Color.White
        Me.amcFundedProgram.BannerImage = Nothing
        Me.amcFundedProgram.BannerLabelText = Nothing
        Me.amcFundedProgram.BannerVisible = False
        Me.amcFundedProgram.Caption = Nothing
        Me.amcFundedProgram.DefaultCustomDisplayDataset = Nothing
        Me.amcFundedProgram.DontRetrieveDropDown = Nothing
        Me.amcFundedProgram.IsValidateParticularFields = False
        Me.amcFundedProgram.Location = New System.Drawing.Point(0, 19)
        Me.amcFundedProgram.LstLimitFieldVisibility = Nothing
        Me.amcFundedProgram.ModelState = Nothing
        Me.amcFundedProgram.Name = "amcFundedProgram"
        Me.amcFundedProgram.ShowBannerCaption = False
        Me.amcFundedProgram.ShowCaption = False
        Me.amcFundedProgram.ShowCardView = True
        Me.amcFundedProgram.ShowImageSelectorOnByteField = True
        Me.amcFundedProgram.Size = New System.Drawing.Size(237, 213)
        Me.amcFundedProgram.SuspendDisplayCustomizationChangeSaving = False
        Me.amcFundedProgram.TabIndex = 21
        '
        'grdAccountAssoc
        '
        Me.grdAccountAssoc.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccountAssoc.Location = New System.Drawing.Point(0, 19)
        Me.grdAccountAssoc.Name = "grdAccountAssoc"
        Me.grdAccountAssoc.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAccountAssoc.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAccountAssoc.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccountAssoc.Size = New System.Drawing.Size(552, 213)
        Me.grdAccountAssoc.TabIndex = 22
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Top
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(575, 562)
        DockableControlPane1.Control = Me.NoteManagerControl1
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(794, 236)
        DockAreaPane2.DockedBefore = New System.Guid("bf48667e-3f8f-417c-aa5c-8b5e4f1637e8")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(-48, 328)
        DockableControlPane3.Control = Me.amcFundedProgram
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(30, 95, 165, 61)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Funded Program"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(237, 237)
        DockAreaPane3.DockedBefore = New System.Guid("099c313d-bd9b-489b-bc4d-457b52849c22")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(522, 324)
        DockableControlPane2.Control = Me.grdAccountAssoc
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(341, 192, 221, 124)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Related Account Information"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane3.Size = New System.Drawing.Size(552, 237)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(285, 440)
        DockAreaPane5.DockedBefore = New System.Guid("82524844-c20e-4533-af7c-39657f472e10")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(522, 324)
        DockAreaPane5.Size = New System.Drawing.Size(280, 304)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(-48, 328)
        DockAreaPane4.Size = New System.Drawing.Size(237, 287)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(237, 424)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(575, 562)
        DockAreaPane6.Size = New System.Drawing.Size(266, 268)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane5, DockAreaPane4, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SolidTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.Simplified
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.AppStylist
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 473)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(794, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 473)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(794, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 473)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(794, 0)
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
        Me.DockableWindow1.Controls.Add(Me.amcFundedProgram)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(237, 232)
        Me.DockableWindow1.TabIndex = 33
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdAccountAssoc)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(552, 232)
        Me.DockableWindow2.TabIndex = 34
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(242, 232)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(242, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(552, 232)
        Me.WindowDockingArea2.TabIndex = 30
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(280, 304)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(237, 287)
        Me.WindowDockingArea1.TabIndex = 31
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(794, 217)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 31
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(266, 268)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(794, 236)
        Me.DockableWindow3.TabIndex = 32
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 232)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(794, 241)
        Me.WindowDockingArea6.TabIndex = 31
        '
        'FrmBillingFundedProgramDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 496)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingFundedProgramDetail"
        Me.Text = "FrmBillingFundedProgramDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcFundedProgram As AddModifyDisplayControl
    Friend WithEvents grdAccountAssoc As GridControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
