<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomerCodeEnhancedConfiguredItemAssoc
    Inherits CAIRS.FrmGenericListDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(1, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("96a189b4-178b-4b31-b875-5afee492fa75"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bd659ae1-d711-4742-a578-fd4a3145f7d2"), New System.Guid("aead2206-010d-4436-8e58-a02d2f6b6697"), 0, New System.Guid("96a189b4-178b-4b31-b875-5afee492fa75"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2b1acfbc-ef3c-4ac9-ad17-47d4824bd20f"), New System.Guid("ed619e80-dbfb-4cf4-a429-3ad8fc3c99ec"), -1, New System.Guid("96a189b4-178b-4b31-b875-5afee492fa75"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("ed619e80-dbfb-4cf4-a429-3ad8fc3c99ec"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("aead2206-010d-4436-8e58-a02d2f6b6697"))
        Me.grpRelatedNumbers = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdAssigned = New CAIRS.GridControl
        Me.srchAssigned = New CAIRS.GridSearchControl
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkRelatedShowHistoricalData = New System.Windows.Forms.CheckBox
        Me.grpConfiguredItems = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdAvailable = New CAIRS.GridControl
        Me.srchAvailable = New CAIRS.GridSearchControl
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkSearchShowNumbersOnly = New System.Windows.Forms.CheckBox
        Me.chkSearchShowUnassociatedOnly = New System.Windows.Forms.CheckBox
        Me.chkSearchShowHistoricalData = New System.Windows.Forms.CheckBox
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpRelatedNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRelatedNumbers.SuspendLayout()
        Me.srchAssigned.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.grpConfiguredItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConfiguredItems.SuspendLayout()
        Me.srchAvailable.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRelatedNumbers
        '
        Me.grpRelatedNumbers.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpRelatedNumbers.Controls.Add(Me.grdAssigned)
        Me.grpRelatedNumbers.Controls.Add(Me.srchAssigned)
        Me.grpRelatedNumbers.Location = New System.Drawing.Point(0, 19)
        Me.grpRelatedNumbers.Name = "grpRelatedNumbers"
        Me.grpRelatedNumbers.Size = New System.Drawing.Size(1139, 290)
        Me.grpRelatedNumbers.TabIndex = 26
        Me.grpRelatedNumbers.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdAssigned
        '
        Me.grdAssigned.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssigned.Location = New System.Drawing.Point(2, 36)
        Me.grdAssigned.Name = "grdAssigned"
        Me.grdAssigned.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAssigned.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAssigned.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssigned.Size = New System.Drawing.Size(1135, 252)
        Me.grdAssigned.TabIndex = 30
        '
        'srchAssigned
        '
        Me.srchAssigned.BackColor = System.Drawing.SystemColors.Control
        Me.srchAssigned.BannerImage = Nothing
        Me.srchAssigned.BannerLabelText = ""
        Me.srchAssigned.Controls.Add(Me.UltraGroupBox2)
        Me.srchAssigned.CustomLinkText = "Next"
        Me.srchAssigned.CustomLinkVisible = False
        Me.srchAssigned.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAssigned.InitialSearchText = ""
        Me.srchAssigned.Location = New System.Drawing.Point(2, 3)
        Me.srchAssigned.Name = "srchAssigned"
        Me.srchAssigned.Size = New System.Drawing.Size(1135, 33)
        Me.srchAssigned.TabIndex = 35
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.UltraGroupBox2.Controls.Add(Me.chkRelatedShowHistoricalData)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(159, 36)
        Me.UltraGroupBox2.TabIndex = 37
        Me.UltraGroupBox2.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'chkRelatedShowHistoricalData
        '
        Me.chkRelatedShowHistoricalData.AutoSize = True
        Me.chkRelatedShowHistoricalData.BackColor = System.Drawing.Color.Transparent
        Me.chkRelatedShowHistoricalData.Location = New System.Drawing.Point(5, 10)
        Me.chkRelatedShowHistoricalData.Name = "chkRelatedShowHistoricalData"
        Me.chkRelatedShowHistoricalData.Size = New System.Drawing.Size(133, 17)
        Me.chkRelatedShowHistoricalData.TabIndex = 3
        Me.chkRelatedShowHistoricalData.Text = "Show &Historical Data"
        Me.chkRelatedShowHistoricalData.UseVisualStyleBackColor = False
        '
        'grpConfiguredItems
        '
        Me.grpConfiguredItems.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpConfiguredItems.Controls.Add(Me.grdAvailable)
        Me.grpConfiguredItems.Controls.Add(Me.srchAvailable)
        Me.grpConfiguredItems.Controls.Add(Me.UltraStatusBar1)
        Me.grpConfiguredItems.Location = New System.Drawing.Point(0, 19)
        Me.grpConfiguredItems.Name = "grpConfiguredItems"
        Me.grpConfiguredItems.Size = New System.Drawing.Size(1139, 329)
        Me.grpConfiguredItems.TabIndex = 27
        Me.grpConfiguredItems.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdAvailable
        '
        Me.grdAvailable.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAvailable.Location = New System.Drawing.Point(2, 36)
        Me.grdAvailable.Name = "grdAvailable"
        Me.grdAvailable.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAvailable.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAvailable.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailable.Size = New System.Drawing.Size(1135, 268)
        Me.grdAvailable.TabIndex = 33
        '
        'srchAvailable
        '
        Me.srchAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.srchAvailable.BannerImage = Nothing
        Me.srchAvailable.BannerLabelText = ""
        Me.srchAvailable.Controls.Add(Me.UltraGroupBox1)
        Me.srchAvailable.CustomLinkText = "Next"
        Me.srchAvailable.CustomLinkVisible = False
        Me.srchAvailable.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAvailable.InitialSearchText = ""
        Me.srchAvailable.Location = New System.Drawing.Point(2, 3)
        Me.srchAvailable.Name = "srchAvailable"
        Me.srchAvailable.Size = New System.Drawing.Size(1135, 33)
        Me.srchAvailable.TabIndex = 34
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.UltraGroupBox1.Controls.Add(Me.chkSearchShowNumbersOnly)
        Me.UltraGroupBox1.Controls.Add(Me.chkSearchShowUnassociatedOnly)
        Me.UltraGroupBox1.Controls.Add(Me.chkSearchShowHistoricalData)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(434, 36)
        Me.UltraGroupBox1.TabIndex = 39
        Me.UltraGroupBox1.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'chkSearchShowNumbersOnly
        '
        Me.chkSearchShowNumbersOnly.AutoSize = True
        Me.chkSearchShowNumbersOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchShowNumbersOnly.Location = New System.Drawing.Point(165, 10)
        Me.chkSearchShowNumbersOnly.Name = "chkSearchShowNumbersOnly"
        Me.chkSearchShowNumbersOnly.Size = New System.Drawing.Size(131, 17)
        Me.chkSearchShowNumbersOnly.TabIndex = 5
        Me.chkSearchShowNumbersOnly.Text = "Show &Numbers Only"
        Me.chkSearchShowNumbersOnly.UseVisualStyleBackColor = False
        '
        'chkSearchShowUnassociatedOnly
        '
        Me.chkSearchShowUnassociatedOnly.AutoSize = True
        Me.chkSearchShowUnassociatedOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchShowUnassociatedOnly.Location = New System.Drawing.Point(5, 10)
        Me.chkSearchShowUnassociatedOnly.Name = "chkSearchShowUnassociatedOnly"
        Me.chkSearchShowUnassociatedOnly.Size = New System.Drawing.Size(154, 17)
        Me.chkSearchShowUnassociatedOnly.TabIndex = 4
        Me.chkSearchShowUnassociatedOnly.Text = "Show &Unassociated Only"
        Me.chkSearchShowUnassociatedOnly.UseVisualStyleBackColor = False
        '
        'chkSearchShowHistoricalData
        '
        Me.chkSearchShowHistoricalData.AutoSize = True
        Me.chkSearchShowHistoricalData.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchShowHistoricalData.Location = New System.Drawing.Point(300, 10)
        Me.chkSearchShowHistoricalData.Name = "chkSearchShowHistoricalData"
        Me.chkSearchShowHistoricalData.Size = New System.Drawing.Size(133, 17)
        Me.chkSearchShowHistoricalData.TabIndex = 3
        Me.chkSearchShowHistoricalData.Text = "Show &Historical Data"
        Me.chkSearchShowHistoricalData.UseVisualStyleBackColor = False
        '
        'UltraStatusBar1
        '
        Me.UltraStatusBar1.Location = New System.Drawing.Point(2, 304)
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        Me.UltraStatusBar1.PanelsVisible = False
        Me.UltraStatusBar1.Size = New System.Drawing.Size(1135, 23)
        Me.UltraStatusBar1.TabIndex = 35
        Me.UltraStatusBar1.Text = "(Double-click a Configured Item row to add to Related Configured Items.  Items al" & _
            "ready assigned will be unassigned by setting the end date.)"
        Me.UltraStatusBar1.ViewStyle = CType(4, Infragistics.Win.UltraWinStatusBar.ViewStyle)
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = CType(10, Infragistics.Win.UltraWinDock.AnimationSpeed)
        Me.UltraDockManager1.CaptionStyle = CType(6, Infragistics.Win.UltraWinDock.CaptionStyle)
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("ed619e80-dbfb-4cf4-a429-3ad8fc3c99ec")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1642, 371)
        DockableControlPane1.Control = Me.grpRelatedNumbers
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(296, 167, 409, 285)
        DockableControlPane1.Size = New System.Drawing.Size(63, 70)
        DockableControlPane1.Text = "Related Configured Items"
        DockableControlPane2.Control = Me.grpConfiguredItems
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(135, 167, 730, 285)
        DockableControlPane2.Size = New System.Drawing.Size(122, 79)
        DockableControlPane2.Text = "Configured Item Search"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.Size = New System.Drawing.Size(1139, 662)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(354, 595)
        DockAreaPane2.DockedBefore = New System.Guid("aead2206-010d-4436-8e58-a02d2f6b6697")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2023, 427)
        DockAreaPane2.Size = New System.Drawing.Size(459, 250)
        DockAreaPane3.ChildPaneStyle = CType(0, Infragistics.Win.UltraWinDock.ChildPaneStyle)
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2365, 392)
        DockAreaPane3.Size = New System.Drawing.Size(354, 203)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(354, 595)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3})
        Me.UltraDockManager1.DragWindowStyle = CType(3, Infragistics.Win.UltraWinDock.DragWindowStyle)
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = CType(1, Infragistics.Win.UltraWinDock.DockAreaLayoutStyle)
        Me.UltraDockManager1.UnpinnedTabStyle = CType(11, Infragistics.Win.UltraWinTabs.TabStyle)
        Me.UltraDockManager1.WindowStyle = CType(6, Infragistics.Win.UltraWinDock.WindowStyle)
        '
        '_FrmGenericListDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 595)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericListDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1000, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 595)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericListDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1000, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericListDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 595)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1000, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericListDetailsAutoHideControl
        '
        Me._FrmGenericListDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.Name = "_FrmGenericListDetailsAutoHideControl"
        Me._FrmGenericListDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.TabIndex = 25
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1139, 662)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpRelatedNumbers)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1139, 309)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpConfiguredItems)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 314)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1139, 348)
        Me.DockableWindow2.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(459, 250)
        Me.WindowDockingArea3.TabIndex = 26
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(354, 203)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmCustomerCodeEnhancedConfiguredItemAssoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1139, 685)
        Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCustomerCodeEnhancedConfiguredItemAssoc"
        Me.Text = "Configured Item Association"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
        CType(Me.grpRelatedNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRelatedNumbers.ResumeLayout(False)
        Me.srchAssigned.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.grpConfiguredItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConfiguredItems.ResumeLayout(False)
        Me.srchAvailable.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpRelatedNumbers As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAssigned As CAIRS.GridControl
    Friend WithEvents grpConfiguredItems As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAvailable As CAIRS.GridControl
    Friend WithEvents srchAvailable As CAIRS.GridSearchControl
    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents srchAssigned As CAIRS.GridSearchControl
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkRelatedShowHistoricalData As System.Windows.Forms.CheckBox
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkSearchShowNumbersOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchShowUnassociatedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchShowHistoricalData As System.Windows.Forms.CheckBox
End Class
