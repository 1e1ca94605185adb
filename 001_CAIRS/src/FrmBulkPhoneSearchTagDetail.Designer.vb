<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkPhoneSearchTagDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("079320f2-e200-4a27-8cf8-fa41f939143e"), New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a"), 0, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("db915cd6-1569-4639-a132-3d94781e3bca"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("eb7e51ef-7381-490e-b191-e119163ab879"), New System.Guid("a0014862-07fb-41ea-be66-f421e020d39a"), 0, New System.Guid("db915cd6-1569-4639-a132-3d94781e3bca"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("440febe0-952f-4303-9ff4-ac6413b9da8c"), New System.Guid("c5ecb896-5970-450b-98ff-34e2d4271f84"), 0, New System.Guid("db915cd6-1569-4639-a132-3d94781e3bca"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a0014862-07fb-41ea-be66-f421e020d39a"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c5ecb896-5970-450b-98ff-34e2d4271f84"))
        Me.grpSearch = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSearch = New CAIRS.AddModifyDisplayControl()
        Me.grpFrequentNumbers = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.FrequentListingsControl1 = New Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl()
        Me.grpResultList = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdResults = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.stbResultCount = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        CType(Me.grpFrequentNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFrequentNumbers.SuspendLayout()
        CType(Me.grpResultList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResultList.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSearch
        '
        Me.grpSearch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpSearch.Controls.Add(Me.amcSearch)
        Me.grpSearch.Location = New System.Drawing.Point(0, 19)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(333, 674)
        Me.grpSearch.TabIndex = 29
        Me.grpSearch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcSearch
        '
        Me.amcSearch.BackColor = System.Drawing.Color.White
        Me.amcSearch.BannerImage = Nothing
        Me.amcSearch.BannerLabelText = Nothing
        Me.amcSearch.BannerVisible = False
        Me.amcSearch.Caption = Nothing
        Me.amcSearch.DefaultCustomDisplayDataset = Nothing
        Me.amcSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSearch.DontRetrieveDropDown = Nothing
        Me.amcSearch.IsValidateParticularFields = False
        Me.amcSearch.Location = New System.Drawing.Point(2, 3)
        Me.amcSearch.LstLimitFieldVisibility = Nothing
        Me.amcSearch.ModelState = Nothing
        Me.amcSearch.Name = "amcSearch"
        Me.amcSearch.ShowBannerCaption = False
        Me.amcSearch.ShowCaption = False
        Me.amcSearch.ShowCardView = True
        Me.amcSearch.ShowImageSelectorOnByteField = True
        Me.amcSearch.Size = New System.Drawing.Size(329, 669)
        Me.amcSearch.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSearch.TabIndex = 0
        '
        'grpFrequentNumbers
        '
        Me.grpFrequentNumbers.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpFrequentNumbers.Controls.Add(Me.ElementHost1)
        Me.grpFrequentNumbers.Location = New System.Drawing.Point(0, 19)
        Me.grpFrequentNumbers.Name = "grpFrequentNumbers"
        Me.grpFrequentNumbers.Size = New System.Drawing.Size(758, 173)
        Me.grpFrequentNumbers.TabIndex = 28
        Me.grpFrequentNumbers.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(754, 168)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.FrequentListingsControl1
        '
        'grpResultList
        '
        Me.grpResultList.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpResultList.Controls.Add(Me.grdResults)
        Me.grpResultList.Controls.Add(Me.stbResultCount)
        Me.grpResultList.Location = New System.Drawing.Point(0, 19)
        Me.grpResultList.Name = "grpResultList"
        Me.grpResultList.Size = New System.Drawing.Size(758, 477)
        Me.grpResultList.TabIndex = 31
        Me.grpResultList.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdResults
        '
        Me.grdResults.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResults.Location = New System.Drawing.Point(2, 3)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdResults.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdResults.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdResults.Size = New System.Drawing.Size(754, 448)
        Me.grdResults.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1578, 396)
        DockableControlPane1.Control = Me.grpSearch
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(132, 250, 331, 110)
        DockableControlPane1.Size = New System.Drawing.Size(36, 100)
        DockableControlPane1.Text = "Search Criteria"
        DockableControlPane2.Control = Me.grpFrequentNumbers
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(258, 27, 669, 110)
        DockableControlPane2.Size = New System.Drawing.Size(82, 34)
        DockableControlPane2.Text = "Apply Tag to Matching Listings"
        DockableControlPane3.Control = Me.grpResultList
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(199, 414, 669, 110)
        DockableControlPane3.Size = New System.Drawing.Size(100, 88)
        DockableControlPane3.Text = "Matching Listings"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(82, 96)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableGroupPane1})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1096, 693)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(378, 439)
        DockAreaPane2.DockedBefore = New System.Guid("a0014862-07fb-41ea-be66-f421e020d39a")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1578, 396)
        DockAreaPane2.Size = New System.Drawing.Size(373, 178)
        DockAreaPane3.DockedBefore = New System.Guid("c5ecb896-5970-450b-98ff-34e2d4271f84")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(479, 338)
        DockAreaPane3.Size = New System.Drawing.Size(450, 100)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(563, 466)
        DockAreaPane4.Size = New System.Drawing.Size(579, 143)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.AlphaBlend
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillDockAreas
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.SquareSolidWithEmbossedText
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 693)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(1096, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 693)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 24
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(1096, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 25
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 693)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1096, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_CAIRSDetailsFormBaseAutoHideControl
        '
        Me._CAIRSDetailsFormBaseAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.Name = "_CAIRSDetailsFormBaseAutoHideControl"
        Me._CAIRSDetailsFormBaseAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSearch)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(333, 693)
        Me.DockableWindow1.TabIndex = 30
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFrequentNumbers)
        Me.DockableWindow2.Location = New System.Drawing.Point(338, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(758, 192)
        Me.DockableWindow2.TabIndex = 31
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpResultList)
        Me.DockableWindow3.Location = New System.Drawing.Point(338, 197)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(758, 496)
        Me.DockableWindow3.TabIndex = 32
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1096, 693)
        Me.WindowDockingArea6.TabIndex = 29
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 521)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(373, 178)
        Me.WindowDockingArea8.TabIndex = 31
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(450, 100)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(579, 143)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'stbResultCount
        '
        Me.stbResultCount.Location = New System.Drawing.Point(2, 451)
        Me.stbResultCount.Name = "stbResultCount"
        Me.stbResultCount.Size = New System.Drawing.Size(754, 24)
        Me.stbResultCount.TabIndex = 2
        Me.stbResultCount.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'FrmBulkPhoneSearchTagDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1096, 716)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBulkPhoneSearchTagDetail"
        Me.Text = "Enter Criteria"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        CType(Me.grpFrequentNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFrequentNumbers.ResumeLayout(False)
        CType(Me.grpResultList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResultList.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpFrequentNumbers As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpResultList As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSearch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcSearch As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdResults As GridControl
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend FrequentListingsControl1 As Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents stbResultCount As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
