<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditDocumentTemplateDetail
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
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("e3c066cb-0bca-4347-ba0a-20f2d4643134"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3d770c24-1cfc-4925-80f1-554d97329a2e"), New System.Guid("239f72d6-7a3e-4959-8157-2e8ec45fc1c8"), 0, New System.Guid("e3c066cb-0bca-4347-ba0a-20f2d4643134"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b45577e6-d48d-4cbe-87d1-537663ad2943"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5d57f43c-c6be-4611-bd8d-751b7b743818"), New System.Guid("f91ffffd-87a0-4188-a883-a9d5354bf85f"), -1, New System.Guid("b45577e6-d48d-4cbe-87d1-537663ad2943"), 1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("b92c930b-b504-48df-b5b2-90bc36ae1c0c"), New System.Guid("c534f9e4-c3df-418b-b411-2d99e2cd936d"), 0, New System.Guid("b45577e6-d48d-4cbe-87d1-537663ad2943"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("239f72d6-7a3e-4959-8157-2e8ec45fc1c8"))
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c534f9e4-c3df-418b-b411-2d99e2cd936d"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f91ffffd-87a0-4188-a883-a9d5354bf85f"))
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl
        Me.grpLinkFields = New Infragistics.Win.Misc.UltraGroupBox
        Me.lstFields = New Infragistics.Win.UltraWinListView.UltraListView
        Me.cboFieldGroups = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.grpDocumentBody = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtEditor = New Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor
        Me.UltraSpellChecker1 = New Infragistics.Win.UltraWinSpellChecker.UltraSpellChecker(Me.components)
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpLinkFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLinkFields.SuspendLayout()
        CType(Me.lstFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFieldGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpDocumentBody, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDocumentBody.SuspendLayout()
        CType(Me.UltraSpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.White
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 19)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = False
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(819, 63)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 7
        '
        'grpLinkFields
        '
        Me.grpLinkFields.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularSolid
        Me.grpLinkFields.Controls.Add(Me.lstFields)
        Me.grpLinkFields.Controls.Add(Me.cboFieldGroups)
        Me.grpLinkFields.Location = New System.Drawing.Point(0, 19)
        Me.grpLinkFields.Name = "grpLinkFields"
        Me.grpLinkFields.Size = New System.Drawing.Size(210, 498)
        Me.grpLinkFields.TabIndex = 0
        Me.grpLinkFields.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lstFields
        '
        Me.lstFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFields.Location = New System.Drawing.Point(3, 24)
        Me.lstFields.Name = "lstFields"
        Me.lstFields.Size = New System.Drawing.Size(204, 471)
        Me.lstFields.TabIndex = 12
        Me.lstFields.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.List
        '
        'cboFieldGroups
        '
        Me.cboFieldGroups.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cboFieldGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboFieldGroups.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboFieldGroups.Location = New System.Drawing.Point(3, 0)
        Me.cboFieldGroups.Name = "cboFieldGroups"
        Me.cboFieldGroups.NullText = "(select field group)"
        Me.cboFieldGroups.Size = New System.Drawing.Size(204, 24)
        Me.cboFieldGroups.TabIndex = 11
        '
        'grpDocumentBody
        '
        Me.grpDocumentBody.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Typical
        Me.grpDocumentBody.Controls.Add(Me.txtEditor)
        Me.grpDocumentBody.Location = New System.Drawing.Point(0, 19)
        Me.grpDocumentBody.Name = "grpDocumentBody"
        Me.grpDocumentBody.Size = New System.Drawing.Size(604, 498)
        Me.grpDocumentBody.TabIndex = 17
        Me.grpDocumentBody.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'txtEditor
        '
        Me.txtEditor.ContextMenuItems = Infragistics.Win.FormattedLinkLabel.FormattedTextMenuItems.All
        Me.txtEditor.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.txtEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEditor.HideSelection = False
        Me.txtEditor.Location = New System.Drawing.Point(1, 0)
        Me.txtEditor.Name = "txtEditor"
        Me.txtEditor.Size = New System.Drawing.Size(602, 497)
        Me.txtEditor.SpellChecker = Me.UltraSpellChecker1
        Me.txtEditor.TabIndex = 8
        Me.txtEditor.Value = ""
        '
        'UltraSpellChecker1
        '
        Me.UltraSpellChecker1.ContainingControl = Me
        Me.UltraSpellChecker1.Mode = Infragistics.Win.UltraWinSpellChecker.SpellCheckingMode.AutoRealTime
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.SmallTextAndClose
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane5.DockedBefore = New System.Guid("b45577e6-d48d-4cbe-87d1-537663ad2943")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1588, 151)
        DockableControlPane4.Control = Me.amcSubFormDerived
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 682, 55)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "General"
        DockAreaPane5.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane5.Size = New System.Drawing.Size(819, 82)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("239f72d6-7a3e-4959-8157-2e8ec45fc1c8")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1379, 593)
        DockableControlPane1.Control = Me.grpLinkFields
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(553, 0, 228, 416)
        DockableControlPane1.Size = New System.Drawing.Size(26, 100)
        DockableControlPane1.Text = "Link Fields"
        DockableControlPane2.Control = Me.grpDocumentBody
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(38, 118, 551, 311)
        DockableControlPane2.Size = New System.Drawing.Size(75, 100)
        DockableControlPane2.Text = "Document Text"
        DockableControlPane2.TextTab = "Text"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(819, 517)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(773, 266)
        DockAreaPane4.DockedBefore = New System.Guid("c534f9e4-c3df-418b-b411-2d99e2cd936d")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1588, 151)
        DockAreaPane4.Size = New System.Drawing.Size(773, 72)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.DockedBefore = New System.Guid("f91ffffd-87a0-4188-a883-a9d5354bf85f")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1193, 454)
        DockAreaPane1.Size = New System.Drawing.Size(773, 532)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(773, 266)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1442, 478)
        DockAreaPane3.Size = New System.Drawing.Size(269, 378)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(773, 266)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane5, DockAreaPane2, DockAreaPane4, DockAreaPane1, DockAreaPane3})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.GhostCaptionAndImage
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.VS2005
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 12
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(819, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 13
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(819, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 14
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(819, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 15
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 16
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcSubFormDerived)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(819, 82)
        Me.DockableWindow1.TabIndex = 21
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpLinkFields)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(210, 517)
        Me.DockableWindow2.TabIndex = 22
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(819, 87)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 87)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(819, 517)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpDocumentBody)
        Me.DockableWindow3.Location = New System.Drawing.Point(215, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(604, 517)
        Me.DockableWindow3.TabIndex = 23
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 87)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(773, 72)
        Me.WindowDockingArea5.TabIndex = 20
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(773, 532)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(269, 378)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'FrmEditDocumentTemplateDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 627)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmEditDocumentTemplateDetail"
        Me.Text = "FrmEditDocumentTemplateDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpLinkFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLinkFields.ResumeLayout(False)
        Me.grpLinkFields.PerformLayout()
        CType(Me.lstFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFieldGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpDocumentBody, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDocumentBody.ResumeLayout(False)
        CType(Me.UltraSpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraSpellChecker1 As Infragistics.Win.UltraWinSpellChecker.UltraSpellChecker
    Friend WithEvents txtEditor As Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpDocumentBody As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpLinkFields As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lstFields As Infragistics.Win.UltraWinListView.UltraListView
    Friend WithEvents cboFieldGroups As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
