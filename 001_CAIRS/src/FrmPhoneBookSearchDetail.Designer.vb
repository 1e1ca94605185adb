Imports Infragistics.Win.UltraWinTabControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPhoneBookSearchDetail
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
        components = New System.ComponentModel.Container
        Dim DockAreaPane13 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("850fcbfa-ef1f-4a50-8fcb-c0182c37643f"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("eb7e51ef-7381-490e-b191-e119163ab879"), New System.Guid("7ca666be-48bc-42f4-a748-a678a3d3cebf"), 0, New System.Guid("850fcbfa-ef1f-4a50-8fcb-c0182c37643f"), 0)
        Dim DockAreaPane14 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("6c10ff2a-1c45-4136-a385-378dde819ec0"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("440febe0-952f-4303-9ff4-ac6413b9da8c"), New System.Guid("5c6764fc-b2de-485b-b97c-87bb0c1f5c35"), 0, New System.Guid("6c10ff2a-1c45-4136-a385-378dde819ec0"), -1)
        Dim DockAreaPane15 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("079320f2-e200-4a27-8cf8-fa41f939143e"), New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a"), 0, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dc8089d4-0627-4d19-9c9f-abc03d618600"), New System.Guid("263b3b57-5f8d-4c4c-bd09-0be023fd03b6"), 0, New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5c6764fc-b2de-485b-b97c-87bb0c1f5c35"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7ca666be-48bc-42f4-a748-a678a3d3cebf"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("263b3b57-5f8d-4c4c-bd09-0be023fd03b6"))
        Me.grpFrequentNumbers = New Infragistics.Win.Misc.UltraGroupBox
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.FrequentListingsControl1 = New Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl
        Me.grpResultList = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdResults = New GridControl
        Me.grpSearch = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcSearch = New AddModifyDisplayControl
        Me.grpSelected = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcResult = New AddModifyDisplayControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.stbResultCount = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        CType(Me.grpFrequentNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFrequentNumbers.SuspendLayout()
        CType(Me.grpResultList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResultList.SuspendLayout()
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        CType(Me.grpSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelected.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFrequentNumbers
        '
        Me.grpFrequentNumbers.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ThemedCustom
        Me.grpFrequentNumbers.Controls.Add(Me.ElementHost1)
        Me.grpFrequentNumbers.Location = New System.Drawing.Point(0, 19)
        Me.grpFrequentNumbers.Name = "grpFrequentNumbers"
        Me.grpFrequentNumbers.Size = New System.Drawing.Size(1096, 100)
        Me.grpFrequentNumbers.TabIndex = 28
        Me.grpFrequentNumbers.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.WindowsXP
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(1092, 95)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.FrequentListingsControl1
        '
        'grpResultList
        '
        Me.grpResultList.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ThemedCustom
        Me.grpResultList.Controls.Add(Me.grdResults)
        Me.grpResultList.Controls.Add(Me.stbResultCount)
        Me.grpResultList.Location = New System.Drawing.Point(0, 19)
        Me.grpResultList.Name = "grpResultList"
        Me.grpResultList.Size = New System.Drawing.Size(1096, 171)
        Me.grpResultList.TabIndex = 31
        Me.grpResultList.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.WindowsXP
        '
        'grdResults
        '
        Me.grdResults.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResults.Location = New System.Drawing.Point(2, 3)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdResults.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdResults.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdResults.Size = New System.Drawing.Size(1092, 142)
        Me.grdResults.TabIndex = 0
        '
        'grpSearch
        '
        Me.grpSearch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ThemedCustom
        Me.grpSearch.Controls.Add(Me.amcSearch)
        Me.grpSearch.Location = New System.Drawing.Point(0, 19)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(542, 355)
        Me.grpSearch.TabIndex = 29
        Me.grpSearch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.WindowsXP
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
        Me.amcSearch.Size = New System.Drawing.Size(538, 350)
        Me.amcSearch.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSearch.TabIndex = 0
        '
        'grpSelected
        '
        Me.grpSelected.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ThemedCustom
        Me.grpSelected.Controls.Add(Me.amcResult)
        Me.grpSelected.Location = New System.Drawing.Point(0, 19)
        Me.grpSelected.Name = "grpSelected"
        Me.grpSelected.Size = New System.Drawing.Size(549, 355)
        Me.grpSelected.TabIndex = 30
        Me.grpSelected.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.WindowsXP
        '
        'amcResult
        '
        Me.amcResult.BackColor = System.Drawing.Color.White
        Me.amcResult.BannerImage = Nothing
        Me.amcResult.BannerLabelText = Nothing
        Me.amcResult.BannerVisible = False
        Me.amcResult.Caption = Nothing
        Me.amcResult.DefaultCustomDisplayDataset = Nothing
        Me.amcResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcResult.DontRetrieveDropDown = Nothing
        Me.amcResult.IsValidateParticularFields = False
        Me.amcResult.Location = New System.Drawing.Point(2, 3)
        Me.amcResult.LstLimitFieldVisibility = Nothing
        Me.amcResult.ModelState = Nothing
        Me.amcResult.Name = "amcResult"
        Me.amcResult.ShowBannerCaption = False
        Me.amcResult.ShowCaption = False
        Me.amcResult.ShowCardView = True
        Me.amcResult.ShowImageSelectorOnByteField = True
        Me.amcResult.Size = New System.Drawing.Size(545, 350)
        Me.amcResult.SuspendDisplayCustomizationChangeSaving = False
        Me.amcResult.TabIndex = 1
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Auto
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane13.DockedBefore = New System.Guid("6c10ff2a-1c45-4136-a385-378dde819ec0")
        DockAreaPane13.FloatingLocation = New System.Drawing.Point(2142, 148)
        DockableControlPane3.Control = Me.grpFrequentNumbers
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(258, 27, 669, 110)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Frequent Search Tags"
        DockAreaPane13.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane13.Size = New System.Drawing.Size(1096, 119)
        DockAreaPane14.DockedBefore = New System.Guid("e5b07f75-a775-4c34-b547-5ed3e4b29824")
        DockAreaPane14.FloatingLocation = New System.Drawing.Point(1992, 664)
        DockableControlPane4.Control = Me.grpResultList
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(199, 414, 669, 110)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Matching Listings"
        DockAreaPane14.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane14.Size = New System.Drawing.Size(1096, 190)
        DockAreaPane15.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane15.DockedBefore = New System.Guid("5338cc8b-f259-4381-817d-9b3529ac139a")
        DockAreaPane15.FloatingLocation = New System.Drawing.Point(1578, 396)
        DockableControlPane5.Control = Me.grpSearch
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(132, 250, 331, 110)
        DockableControlPane5.Size = New System.Drawing.Size(70, 100)
        DockableControlPane5.Text = "Search Criteria"
        DockableControlPane6.Control = Me.grpSelected
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(554, 250, 314, 110)
        DockableControlPane6.Size = New System.Drawing.Size(71, 100)
        DockableControlPane6.Text = "Selected Result"
        DockAreaPane15.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5, DockableControlPane6})
        DockAreaPane15.SelectedTabIndex = 1
        DockAreaPane15.Size = New System.Drawing.Size(1096, 374)
        DockAreaPane15.UnfilledSize = New System.Drawing.Size(378, 439)
        DockAreaPane3.DockedBefore = New System.Guid("5c6764fc-b2de-485b-b97c-87bb0c1f5c35")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1578, 396)
        DockAreaPane3.Size = New System.Drawing.Size(373, 178)
        DockAreaPane4.DockedBefore = New System.Guid("7ca666be-48bc-42f4-a748-a678a3d3cebf")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1992, 664)
        DockAreaPane4.Size = New System.Drawing.Size(579, 143)
        DockAreaPane5.DockedBefore = New System.Guid("263b3b57-5f8d-4c4c-bd09-0be023fd03b6")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2142, 148)
        DockAreaPane5.Size = New System.Drawing.Size(450, 100)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(1067, 100)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2280, 438)
        DockAreaPane6.Size = New System.Drawing.Size(335, 200)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane13, DockAreaPane14, DockAreaPane15, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowOnly
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SideBySide
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.[Default]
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
        Me.DockableWindow1.Controls.Add(Me.grpFrequentNumbers)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1096, 119)
        Me.DockableWindow1.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1096, 124)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpResultList)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1096, 190)
        Me.DockableWindow2.TabIndex = 31
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpSearch)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(542, 374)
        Me.DockableWindow3.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 498)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(1096, 195)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpSelected)
        Me.DockableWindow4.Location = New System.Drawing.Point(547, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(549, 374)
        Me.DockableWindow4.TabIndex = 33
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 124)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1096, 374)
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
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(579, 143)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(450, 100)
        Me.WindowDockingArea1.TabIndex = 32
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(335, 200)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'stbResultCount
        '
        Me.stbResultCount.Location = New System.Drawing.Point(2, 145)
        Me.stbResultCount.Name = "stbResultCount"
        Me.stbResultCount.Size = New System.Drawing.Size(1092, 24)
        Me.stbResultCount.TabIndex = 1
        Me.stbResultCount.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.VisualStudio2005
        '
        'FrmPhoneBookSearchDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1096, 716)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmPhoneBookSearchDetail"
        Me.Text = "Enter Criteria"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.grpFrequentNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFrequentNumbers.ResumeLayout(False)
        CType(Me.grpResultList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResultList.ResumeLayout(False)
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        CType(Me.grpSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelected.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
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
    Friend WithEvents grpSelected As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSearch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents amcSearch As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcResult As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdResults As CAIRS.GridControl
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend FrequentListingsControl1 As Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl
    Friend WithEvents stbResultCount As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
