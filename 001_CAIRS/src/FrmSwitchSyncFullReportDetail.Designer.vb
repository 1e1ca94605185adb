<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchSyncFullReportDetail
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("719c63d4-88d3-4734-bdb5-951451653f05"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0569f0f5-16fe-4928-9e6e-d2506cb6d1a4"), New System.Guid("36658ab3-0a02-43b1-b8bb-2fbd8284539b"), 0, New System.Guid("719c63d4-88d3-4734-bdb5-951451653f05"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("8c1b7a3a-83ff-4065-82da-7df86dcd47c7"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ff399e4c-3bb0-40c1-8b93-53470aa7da2d"), New System.Guid("9fc96e20-234d-4301-94c8-d7b37e6eef0c"), -1, New System.Guid("8c1b7a3a-83ff-4065-82da-7df86dcd47c7"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a2bd94f3-8e16-44b6-a985-c6fa39d77bf7"), New System.Guid("b7e4a99e-dddf-422c-a3ce-730e9e79d904"), 0, New System.Guid("8c1b7a3a-83ff-4065-82da-7df86dcd47c7"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b7e4a99e-dddf-422c-a3ce-730e9e79d904"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("36658ab3-0a02-43b1-b8bb-2fbd8284539b"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9fc96e20-234d-4301-94c8-d7b37e6eef0c"))
        Me.grpWarnings = New Infragistics.Win.Misc.UltraGroupBox
        Me.lstWarning = New Unique.CAIRS.UI.Specialized.GoodBadList
        Me.grpRaw = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtRawData = New System.Windows.Forms.RichTextBox
        Me.grpParsed = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdParsed = New GridControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSBaseFormUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSBaseFormUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSBaseFormUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSBaseFormUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSBaseFormAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpWarnings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWarnings.SuspendLayout()
        CType(Me.grpRaw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRaw.SuspendLayout()
        CType(Me.grpParsed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpParsed.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpWarnings
        '
        Me.grpWarnings.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftSquare
        Me.grpWarnings.Controls.Add(Me.lstWarning)
        Me.grpWarnings.Location = New System.Drawing.Point(0, 19)
        Me.grpWarnings.Name = "grpWarnings"
        Me.grpWarnings.Size = New System.Drawing.Size(866, 116)
        Me.grpWarnings.TabIndex = 6
        Me.grpWarnings.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.XP
        '
        'lstWarning
        '
        Me.lstWarning.DataSource = Nothing
        Me.lstWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWarning.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWarning.Location = New System.Drawing.Point(2, 3)
        Me.lstWarning.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstWarning.Name = "lstWarning"
        Me.lstWarning.Size = New System.Drawing.Size(862, 111)
        Me.lstWarning.TabIndex = 2
        '
        'grpRaw
        '
        Me.grpRaw.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftSquare
        Me.grpRaw.Controls.Add(Me.txtRawData)
        Me.grpRaw.Location = New System.Drawing.Point(0, 19)
        Me.grpRaw.Name = "grpRaw"
        Me.grpRaw.Size = New System.Drawing.Size(428, 425)
        Me.grpRaw.TabIndex = 5
        Me.grpRaw.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.XP
        '
        'txtRawData
        '
        Me.txtRawData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRawData.Location = New System.Drawing.Point(2, 3)
        Me.txtRawData.Name = "txtRawData"
        Me.txtRawData.ReadOnly = True
        Me.txtRawData.Size = New System.Drawing.Size(424, 420)
        Me.txtRawData.TabIndex = 0
        Me.txtRawData.Text = ""
        '
        'grpParsed
        '
        Me.grpParsed.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftSquare
        Me.grpParsed.Controls.Add(Me.grdParsed)
        Me.grpParsed.Location = New System.Drawing.Point(0, 19)
        Me.grpParsed.Name = "grpParsed"
        Me.grpParsed.Size = New System.Drawing.Size(433, 425)
        Me.grpParsed.TabIndex = 7
        Me.grpParsed.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.XP
        '
        'grdParsed
        '
        Me.grdParsed.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdParsed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdParsed.Location = New System.Drawing.Point(2, 3)
        Me.grdParsed.Name = "grdParsed"
        Me.grdParsed.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdParsed.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdParsed.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdParsed.Size = New System.Drawing.Size(429, 420)
        Me.grdParsed.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.WindowsXP
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("8c1b7a3a-83ff-4065-82da-7df86dcd47c7")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1536, 146)
        DockableControlPane1.Control = Me.grpWarnings
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(66, 107, 225, 159)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Notifications"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(866, 135)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane2.DockedBefore = New System.Guid("b7e4a99e-dddf-422c-a3ce-730e9e79d904")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1471, 499)
        DockableControlPane2.Control = Me.grpRaw
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(319, 141, 225, 159)
        DockableControlPane2.Size = New System.Drawing.Size(72, 100)
        DockableControlPane2.Text = "Raw Data"
        DockableControlPane3.Control = Me.grpParsed
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(66, 276, 225, 159)
        DockableControlPane3.Size = New System.Drawing.Size(73, 100)
        DockableControlPane3.Text = "Parsed Data"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(866, 444)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(714, 301)
        DockAreaPane3.DockedBefore = New System.Guid("36658ab3-0a02-43b1-b8bb-2fbd8284539b")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1471, 499)
        DockAreaPane3.Size = New System.Drawing.Size(354, 100)
        DockAreaPane4.DockedBefore = New System.Guid("9fc96e20-234d-4301-94c8-d7b37e6eef0c")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1536, 146)
        DockAreaPane4.Size = New System.Drawing.Size(346, 100)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(664, 100)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1675, 498)
        DockAreaPane5.Size = New System.Drawing.Size(372, 100)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(714, 301)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TransparentWithoutOpacity
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.StackedWithDocumentsOnBottom
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.ButtonSquare
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Boxed
        '
        '_CAIRSBaseFormUnpinnedTabAreaLeft
        '
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Name = "_CAIRSBaseFormUnpinnedTabAreaLeft"
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 447)
        Me._CAIRSBaseFormUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_CAIRSBaseFormUnpinnedTabAreaRight
        '
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Location = New System.Drawing.Point(664, 0)
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Name = "_CAIRSBaseFormUnpinnedTabAreaRight"
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSBaseFormUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 447)
        Me._CAIRSBaseFormUnpinnedTabAreaRight.TabIndex = 1
        '
        '_CAIRSBaseFormUnpinnedTabAreaTop
        '
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Name = "_CAIRSBaseFormUnpinnedTabAreaTop"
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSBaseFormUnpinnedTabAreaTop.Size = New System.Drawing.Size(664, 0)
        Me._CAIRSBaseFormUnpinnedTabAreaTop.TabIndex = 2
        '
        '_CAIRSBaseFormUnpinnedTabAreaBottom
        '
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 447)
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Name = "_CAIRSBaseFormUnpinnedTabAreaBottom"
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.Size = New System.Drawing.Size(664, 0)
        Me._CAIRSBaseFormUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_CAIRSBaseFormAutoHideControl
        '
        Me._CAIRSBaseFormAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSBaseFormAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSBaseFormAutoHideControl.Name = "_CAIRSBaseFormAutoHideControl"
        Me._CAIRSBaseFormAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSBaseFormAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSBaseFormAutoHideControl.TabIndex = 4
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpWarnings)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(866, 135)
        Me.DockableWindow1.TabIndex = 7
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpRaw)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(428, 444)
        Me.DockableWindow2.TabIndex = 8
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(866, 140)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpParsed)
        Me.DockableWindow3.Location = New System.Drawing.Point(433, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(433, 444)
        Me.DockableWindow3.TabIndex = 9
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 140)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(866, 444)
        Me.WindowDockingArea5.TabIndex = 6
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(354, 100)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(346, 100)
        Me.WindowDockingArea1.TabIndex = 7
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(372, 100)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmSwitchSyncFullReportDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 584)
        Me.Controls.Add(Me._CAIRSBaseFormAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmSwitchSyncFullReportDetail"
        Me.Text = "Switch Sync Report Details"
        CType(Me.grpWarnings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWarnings.ResumeLayout(False)
        CType(Me.grpRaw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRaw.ResumeLayout(False)
        CType(Me.grpParsed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpParsed.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSBaseFormUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSBaseFormUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSBaseFormUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSBaseFormUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSBaseFormAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpRaw As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpParsed As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpWarnings As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents lstWarning As Unique.CAIRS.UI.Specialized.GoodBadList
    Friend WithEvents txtRawData As System.Windows.Forms.RichTextBox
    Friend WithEvents grdParsed As GridControl
End Class
