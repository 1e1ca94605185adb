<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPhoneBookDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("2e799a87-9a66-45d3-8fbe-38b54469b5dc"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3c3837a2-bdaf-4dcd-b877-0dd7d56ee1dd"), New System.Guid("872450dd-19b3-4d18-ba85-71ee5ddc2d81"), 0, New System.Guid("2e799a87-9a66-45d3-8fbe-38b54469b5dc"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2ddbd7cb-64b8-4ded-b4fc-4498456965e5"), New System.Guid("fae09074-3e79-4c08-bbd1-e4b489a1d69d"), -1, New System.Guid("2e799a87-9a66-45d3-8fbe-38b54469b5dc"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("94b040d8-5c97-497f-bd23-8d84c008a69b"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("2e799a87-9a66-45d3-8fbe-38b54469b5dc"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("93c659de-01bb-4e52-ba11-93a7d7531353"), New System.Guid("3c091ef0-d34e-4e98-851a-874acfb4d468"), -1, New System.Guid("94b040d8-5c97-497f-bd23-8d84c008a69b"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("046014c4-c980-4207-8a1b-144742e2269a"), New System.Guid("8fe37fd8-128c-4a4c-9588-8234822e6537"), -1, New System.Guid("94b040d8-5c97-497f-bd23-8d84c008a69b"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("e60cad70-03a2-45e0-8678-fe29d04fe354"))
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("00579bc4-e46b-4cf1-a4ea-aacf7b95be14"), New System.Guid("ff40f293-609e-4f0b-9e75-03b7f77ade36"), -1, New System.Guid("e60cad70-03a2-45e0-8678-fe29d04fe354"), -1)
        Dim DockableControlPane10 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("65205581-87ce-4166-95de-132fbbe25b67"), New System.Guid("64f7a1ec-4d26-40d9-a4aa-a5b998c659b4"), 0, New System.Guid("e60cad70-03a2-45e0-8678-fe29d04fe354"), -1)
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3c091ef0-d34e-4e98-851a-874acfb4d468"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("64f7a1ec-4d26-40d9-a4aa-a5b998c659b4"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ff40f293-609e-4f0b-9e75-03b7f77ade36"))
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8fe37fd8-128c-4a4c-9588-8234822e6537"))
        Dim DockAreaPane13 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fae09074-3e79-4c08-bbd1-e4b489a1d69d"))
        Dim DockAreaPane15 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("872450dd-19b3-4d18-ba85-71ee5ddc2d81"))
        Me.grpPhoneBook = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcPhoneBook = New CAIRS.AddModifyDisplayControl()
        Me.grpCompare = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.DataComparisonControl1 = New Unique.CAIRS.WPF.Element.DataCompare.DataComparisonControl()
        Me.grpSetDevice = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSetDevice = New CAIRS.AddModifyDisplayControl()
        Me.grpAlternateListing = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSetAlternateListing = New CAIRS.AddModifyDisplayControl()
        Me.grpExistingSearchTags = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.FrequentListingsControl1 = New Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl()
        Me.grpFrequentSearchTag = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdFrequentSearchTag = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpPhoneBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPhoneBook.SuspendLayout()
        CType(Me.grpCompare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCompare.SuspendLayout()
        CType(Me.grpSetDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSetDevice.SuspendLayout()
        CType(Me.grpAlternateListing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlternateListing.SuspendLayout()
        CType(Me.grpExistingSearchTags, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExistingSearchTags.SuspendLayout()
        CType(Me.grpFrequentSearchTag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFrequentSearchTag.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPhoneBook
        '
        Me.grpPhoneBook.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpPhoneBook.Controls.Add(Me.amcPhoneBook)
        Me.grpPhoneBook.Location = New System.Drawing.Point(0, 19)
        Me.grpPhoneBook.Name = "grpPhoneBook"
        Me.grpPhoneBook.Size = New System.Drawing.Size(447, 353)
        Me.grpPhoneBook.TabIndex = 21
        Me.grpPhoneBook.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcPhoneBook
        '
        Me.amcPhoneBook.BackColor = System.Drawing.Color.White
        Me.amcPhoneBook.BannerImage = Nothing
        Me.amcPhoneBook.BannerLabelText = Nothing
        Me.amcPhoneBook.BannerVisible = False
        Me.amcPhoneBook.Caption = Nothing
        Me.amcPhoneBook.DefaultCustomDisplayDataset = Nothing
        Me.amcPhoneBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcPhoneBook.DontRetrieveDropDown = Nothing
        Me.amcPhoneBook.IsValidateParticularFields = False
        Me.amcPhoneBook.Location = New System.Drawing.Point(2, 3)
        Me.amcPhoneBook.LstLimitFieldVisibility = Nothing
        Me.amcPhoneBook.ModelState = Nothing
        Me.amcPhoneBook.Name = "amcPhoneBook"
        Me.amcPhoneBook.ShowBannerCaption = False
        Me.amcPhoneBook.ShowCaption = False
        Me.amcPhoneBook.ShowCardView = True
        Me.amcPhoneBook.ShowImageSelectorOnByteField = True
        Me.amcPhoneBook.Size = New System.Drawing.Size(443, 348)
        Me.amcPhoneBook.SuspendDisplayCustomizationChangeSaving = False
        Me.amcPhoneBook.TabIndex = 0
        '
        'grpCompare
        '
        Me.grpCompare.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpCompare.Controls.Add(Me.ElementHost2)
        Me.grpCompare.Location = New System.Drawing.Point(0, 19)
        Me.grpCompare.Name = "grpCompare"
        Me.grpCompare.Size = New System.Drawing.Size(403, 353)
        Me.grpCompare.TabIndex = 29
        Me.grpCompare.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost2
        '
        Me.ElementHost2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost2.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(399, 348)
        Me.ElementHost2.TabIndex = 0
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.DataComparisonControl1
        '
        'grpSetDevice
        '
        Me.grpSetDevice.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpSetDevice.Controls.Add(Me.amcSetDevice)
        Me.grpSetDevice.Location = New System.Drawing.Point(0, 19)
        Me.grpSetDevice.Name = "grpSetDevice"
        Me.grpSetDevice.Size = New System.Drawing.Size(368, 353)
        Me.grpSetDevice.TabIndex = 23
        Me.grpSetDevice.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcSetDevice
        '
        Me.amcSetDevice.BackColor = System.Drawing.Color.White
        Me.amcSetDevice.BannerImage = Nothing
        Me.amcSetDevice.BannerLabelText = Nothing
        Me.amcSetDevice.BannerVisible = False
        Me.amcSetDevice.Caption = Nothing
        Me.amcSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSetDevice.DontRetrieveDropDown = Nothing
        Me.amcSetDevice.IsValidateParticularFields = False
        Me.amcSetDevice.Location = New System.Drawing.Point(2, 3)
        Me.amcSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcSetDevice.ModelState = Nothing
        Me.amcSetDevice.Name = "amcSetDevice"
        Me.amcSetDevice.ShowBannerCaption = False
        Me.amcSetDevice.ShowCaption = False
        Me.amcSetDevice.ShowCardView = True
        Me.amcSetDevice.ShowImageSelectorOnByteField = True
        Me.amcSetDevice.Size = New System.Drawing.Size(364, 348)
        Me.amcSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetDevice.TabIndex = 1
        '
        'grpAlternateListing
        '
        Me.grpAlternateListing.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpAlternateListing.Controls.Add(Me.amcSetAlternateListing)
        Me.grpAlternateListing.Location = New System.Drawing.Point(0, 19)
        Me.grpAlternateListing.Name = "grpAlternateListing"
        Me.grpAlternateListing.Size = New System.Drawing.Size(368, 93)
        Me.grpAlternateListing.TabIndex = 29
        Me.grpAlternateListing.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcSetAlternateListing
        '
        Me.amcSetAlternateListing.BackColor = System.Drawing.Color.White
        Me.amcSetAlternateListing.BannerImage = Nothing
        Me.amcSetAlternateListing.BannerLabelText = Nothing
        Me.amcSetAlternateListing.BannerVisible = False
        Me.amcSetAlternateListing.Caption = Nothing
        Me.amcSetAlternateListing.DefaultCustomDisplayDataset = Nothing
        Me.amcSetAlternateListing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSetAlternateListing.DontRetrieveDropDown = Nothing
        Me.amcSetAlternateListing.IsValidateParticularFields = False
        Me.amcSetAlternateListing.Location = New System.Drawing.Point(2, 3)
        Me.amcSetAlternateListing.LstLimitFieldVisibility = Nothing
        Me.amcSetAlternateListing.ModelState = Nothing
        Me.amcSetAlternateListing.Name = "amcSetAlternateListing"
        Me.amcSetAlternateListing.ShowBannerCaption = False
        Me.amcSetAlternateListing.ShowCaption = False
        Me.amcSetAlternateListing.ShowCardView = True
        Me.amcSetAlternateListing.ShowImageSelectorOnByteField = True
        Me.amcSetAlternateListing.Size = New System.Drawing.Size(364, 88)
        Me.amcSetAlternateListing.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetAlternateListing.TabIndex = 2
        '
        'grpExistingSearchTags
        '
        Me.grpExistingSearchTags.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpExistingSearchTags.Controls.Add(Me.ElementHost1)
        Me.grpExistingSearchTags.Location = New System.Drawing.Point(0, 19)
        Me.grpExistingSearchTags.Name = "grpExistingSearchTags"
        Me.grpExistingSearchTags.Size = New System.Drawing.Size(824, 302)
        Me.grpExistingSearchTags.TabIndex = 29
        Me.grpExistingSearchTags.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(820, 297)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.FrequentListingsControl1
        '
        'grpFrequentSearchTag
        '
        Me.grpFrequentSearchTag.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ShadeBottomAndRightSide
        Me.grpFrequentSearchTag.Controls.Add(Me.grdFrequentSearchTag)
        Me.grpFrequentSearchTag.Location = New System.Drawing.Point(0, 19)
        Me.grpFrequentSearchTag.Name = "grpFrequentSearchTag"
        Me.grpFrequentSearchTag.Size = New System.Drawing.Size(399, 302)
        Me.grpFrequentSearchTag.TabIndex = 22
        Me.grpFrequentSearchTag.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdFrequentSearchTag
        '
        Me.grdFrequentSearchTag.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFrequentSearchTag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFrequentSearchTag.Location = New System.Drawing.Point(2, 3)
        Me.grdFrequentSearchTag.Name = "grdFrequentSearchTag"
        Me.grdFrequentSearchTag.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFrequentSearchTag.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdFrequentSearchTag.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFrequentSearchTag.Size = New System.Drawing.Size(395, 297)
        Me.grdFrequentSearchTag.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.StandardSpeedPlus10
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("e60cad70-03a2-45e0-8678-fe29d04fe354")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1934, 141)
        DockableControlPane1.Control = Me.grpPhoneBook
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(40, 23, 456, 192)
        DockableControlPane1.Size = New System.Drawing.Size(120, 100)
        DockableControlPane1.Text = "Phone Book Listing"
        DockableControlPane2.Control = Me.grpCompare
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane2.Size = New System.Drawing.Size(108, 100)
        DockableControlPane2.Text = "Listing Discrepancies"
        DockableControlPane3.Control = Me.grpSetDevice
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(421, 245, 456, 192)
        DockableControlPane3.Size = New System.Drawing.Size(99, 125)
        DockableControlPane3.Text = "Related Set Device Listing"
        DockableControlPane4.Closed = True
        DockableControlPane4.Control = Me.grpAlternateListing
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane4.Size = New System.Drawing.Size(100, 55)
        DockableControlPane4.Text = "Related Set Alternate Listing"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockableGroupPane1.Size = New System.Drawing.Size(99, 100)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableGroupPane1})
        DockAreaPane1.Size = New System.Drawing.Size(1228, 372)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("3c091ef0-d34e-4e98-851a-874acfb4d468")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2100, 644)
        DockableControlPane9.Control = Me.grpExistingSearchTags
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 437, 281)
        DockableControlPane9.Size = New System.Drawing.Size(105, 100)
        DockableControlPane9.Text = "Add Existing Search Tag"
        DockableControlPane10.Control = Me.grpFrequentSearchTag
        DockableControlPane10.OriginalControlBounds = New System.Drawing.Rectangle(100, 312, 456, 192)
        DockableControlPane10.Size = New System.Drawing.Size(51, 100)
        DockableControlPane10.Text = "Frequent Search Tags"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane9, DockableControlPane10})
        DockAreaPane2.Size = New System.Drawing.Size(1228, 321)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(946, 222)
        DockAreaPane9.DockedBefore = New System.Guid("64f7a1ec-4d26-40d9-a4aa-a5b998c659b4")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(1986, 210)
        DockAreaPane9.Size = New System.Drawing.Size(622, 342)
        DockAreaPane9.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane10.DockedBefore = New System.Guid("ff40f293-609e-4f0b-9e75-03b7f77ade36")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(2100, 644)
        DockAreaPane10.Size = New System.Drawing.Size(470, 222)
        DockAreaPane11.DockedBefore = New System.Guid("8fe37fd8-128c-4a4c-9588-8234822e6537")
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(2080, 611)
        DockAreaPane11.Size = New System.Drawing.Size(395, 182)
        DockAreaPane12.DockedBefore = New System.Guid("fae09074-3e79-4c08-bbd1-e4b489a1d69d")
        DockAreaPane12.FloatingLocation = New System.Drawing.Point(2430, 358)
        DockAreaPane12.Size = New System.Drawing.Size(443, 164)
        DockAreaPane13.DockedBefore = New System.Guid("872450dd-19b3-4d18-ba85-71ee5ddc2d81")
        DockAreaPane13.FloatingLocation = New System.Drawing.Point(1920, 289)
        DockAreaPane13.Size = New System.Drawing.Size(358, 309)
        DockAreaPane15.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane15.FloatingLocation = New System.Drawing.Point(1825, 320)
        DockAreaPane15.Size = New System.Drawing.Size(473, 209)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane9, DockAreaPane10, DockAreaPane11, DockAreaPane12, DockAreaPane13, DockAreaPane15})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 584)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(946, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 584)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(946, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 584)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(946, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 27
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 28
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1228, 377)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpPhoneBook)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(447, 372)
        Me.DockableWindow5.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpCompare)
        Me.DockableWindow3.Location = New System.Drawing.Point(452, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(403, 372)
        Me.DockableWindow3.TabIndex = 30
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSetDevice)
        Me.DockableWindow1.Location = New System.Drawing.Point(860, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(368, 372)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpAlternateListing)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 260)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(368, 112)
        Me.DockableWindow2.TabIndex = 32
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 377)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1228, 321)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpExistingSearchTags)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(824, 321)
        Me.DockableWindow4.TabIndex = 33
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpFrequentSearchTag)
        Me.DockableWindow6.Location = New System.Drawing.Point(829, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(399, 321)
        Me.DockableWindow6.TabIndex = 34
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 377)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(622, 342)
        Me.WindowDockingArea5.TabIndex = 30
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(470, 222)
        Me.WindowDockingArea6.TabIndex = 31
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(395, 182)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(443, 164)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(358, 309)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(473, 209)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'FrmPhoneBookDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1228, 721)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmPhoneBookDetail"
        Me.Text = "Detail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpPhoneBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPhoneBook.ResumeLayout(False)
        CType(Me.grpCompare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCompare.ResumeLayout(False)
        CType(Me.grpSetDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSetDevice.ResumeLayout(False)
        CType(Me.grpAlternateListing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlternateListing.ResumeLayout(False)
        CType(Me.grpExistingSearchTags, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExistingSearchTags.ResumeLayout(False)
        CType(Me.grpFrequentSearchTag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFrequentSearchTag.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpPhoneBook As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpFrequentSearchTag As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSetDevice As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcPhoneBook As AddModifyDisplayControl
    Friend WithEvents grdFrequentSearchTag As GridControl
    Friend WithEvents amcSetDevice As AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpExistingSearchTags As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend FrequentListingsControl1 As Unique.CAIRS.WPF.PhoneBook.FrequentListingsControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpAlternateListing As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcSetAlternateListing As AddModifyDisplayControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCompare As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend DataComparisonControl1 As Unique.CAIRS.WPF.Element.DataCompare.DataComparisonControl

End Class
