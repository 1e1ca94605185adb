<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingAccountSettings
    Inherits CAIRSDetailsFormBase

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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("df9f3d95-19e6-4629-9beb-d858626e80fb"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ec89485d-87b8-4fdb-aa77-dc20a59c5b4d"), New System.Guid("1c64d515-51fa-4a36-941a-f1f5339d002d"), 0, New System.Guid("df9f3d95-19e6-4629-9beb-d858626e80fb"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("65f02142-4a96-4e8c-be48-f3816e25e715"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("290b7e4b-3487-4575-831d-447663fd0a1e"), New System.Guid("b883917e-bac6-4fb5-9b1f-9fbfc9607d2d"), 0, New System.Guid("65f02142-4a96-4e8c-be48-f3816e25e715"), -1)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b883917e-bac6-4fb5-9b1f-9fbfc9607d2d"))
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("1c64d515-51fa-4a36-941a-f1f5339d002d"))
        Me.grdCallTypes = New CAIRS.GridControl()
        Me.amcReportPreference = New CAIRS.AddModifyDisplayControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdCallTypes
        '
        Me.grdCallTypes.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallTypes.Location = New System.Drawing.Point(0, 18)
        Me.grdCallTypes.Name = "grdCallTypes"
        Me.grdCallTypes.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCallTypes.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCallTypes.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallTypes.Size = New System.Drawing.Size(923, 204)
        Me.grdCallTypes.TabIndex = 21
        '
        'amcReportPreference
        '
        Me.amcReportPreference.BackColor = System.Drawing.Color.White
        Me.amcReportPreference.BannerImage = Nothing
        Me.amcReportPreference.BannerLabelText = "Billing Report Preferences"
        Me.amcReportPreference.BannerVisible = False
        Me.amcReportPreference.Caption = Nothing
        Me.amcReportPreference.DefaultCustomDisplayDataset = Nothing
        Me.amcReportPreference.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcReportPreference.DontRetrieveDropDown = Nothing
        Me.amcReportPreference.IsValidateParticularFields = False
        Me.amcReportPreference.Location = New System.Drawing.Point(0, 18)
        Me.amcReportPreference.LstLimitFieldVisibility = Nothing
        Me.amcReportPreference.ModelState = Nothing
        Me.amcReportPreference.Name = "amcReportPreference"
        Me.amcReportPreference.ShowBannerCaption = False
        Me.amcReportPreference.ShowCaption = False
        Me.amcReportPreference.ShowCardView = True
        Me.amcReportPreference.ShowImageSelectorOnByteField = True
        Me.amcReportPreference.Size = New System.Drawing.Size(923, 246)
        Me.amcReportPreference.SuspendDisplayCustomizationChangeSaving = False
        Me.amcReportPreference.TabIndex = 22
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockableGroupPane1.DockedBefore = New System.Guid("65f02142-4a96-4e8c-be48-f3816e25e715")
        DockableGroupPane1.FloatingLocation = New System.Drawing.Point(2077, 589)
        DockableControlPane1.Control = Me.grdCallTypes
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(1, 100, 919, 388)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Call Types to Exclude from Printed PDF Bills"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockableGroupPane1.Size = New System.Drawing.Size(923, 222)
        DockableGroupPane2.DockedBefore = New System.Guid("b883917e-bac6-4fb5-9b1f-9fbfc9607d2d")
        DockableGroupPane2.FloatingLocation = New System.Drawing.Point(2044, 177)
        DockableControlPane2.Control = Me.amcReportPreference
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(1, 0, 919, 179)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Billing Report Preferences"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockableGroupPane2.Size = New System.Drawing.Size(923, 264)
        DockableGroupPane2.UnfilledSize = New System.Drawing.Size(923, 246)
        DockAreaPane1.DockedBefore = New System.Guid("1c64d515-51fa-4a36-941a-f1f5339d002d")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2044, 177)
        DockAreaPane1.Size = New System.Drawing.Size(100, 100)
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2077, 589)
        DockAreaPane2.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockableGroupPane1, DockableGroupPane2, DockAreaPane1, DockAreaPane2})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowOutline
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SingleTabStack
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005File
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.DockablePaneWithTabs
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 491)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(923, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 491)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 24
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(923, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 25
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 491)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(923, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_CAIRSDetailsFormBaseAutoHideControl
        '
        Me._CAIRSDetailsFormBaseAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.Name = "_CAIRSDetailsFormBaseAutoHideControl"
        Me._CAIRSDetailsFormBaseAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 264)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(923, 227)
        Me.WindowDockingArea3.TabIndex = 30
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grdCallTypes)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(923, 222)
        Me.DockableWindow1.TabIndex = 31
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(923, 264)
        Me.WindowDockingArea2.TabIndex = 29
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 246)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.amcReportPreference)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(923, 264)
        Me.DockableWindow2.TabIndex = 32
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 300)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea5.TabIndex = 31
        '
        'FrmBillingAccountSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 514)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft)
        Me.Name = "FrmBillingAccountSettings"
        Me.Text = "frmBillingAccountSettings"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcReportPreference As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grdCallTypes As GridControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
