<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchScriptHistory
    Inherits FrmGenericListDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("90d161bf-ff1a-4bc9-af65-9595713eab3f"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("878477b7-d45f-4950-ab2c-0e65593c70ac"), New System.Guid("5354c95a-a8f6-4070-a732-b2c273a0984e"), 0, New System.Guid("90d161bf-ff1a-4bc9-af65-9595713eab3f"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d8d1d2a6-21fb-4d4f-b74c-a945128d8e9a"), New System.Guid("d23ccad0-dbcc-485b-8ea9-9cb54b6b5ee0"), -1, New System.Guid("90d161bf-ff1a-4bc9-af65-9595713eab3f"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3cea6e6c-8286-49dc-b84b-5550fae82dfc"), New System.Guid("2faacd28-b293-440b-b9a0-a6e2faec4e0b"), -1, New System.Guid("90d161bf-ff1a-4bc9-af65-9595713eab3f"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("a2897d29-3dd9-4ff0-97e5-cfa1fad2bb5c"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f26fce66-210c-4d24-b70d-1cf6300f066b"), New System.Guid("9ddba5eb-b53a-4ab0-b0c1-aedd4b3ea64d"), 0, New System.Guid("a2897d29-3dd9-4ff0-97e5-cfa1fad2bb5c"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d23ccad0-dbcc-485b-8ea9-9cb54b6b5ee0"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2faacd28-b293-440b-b9a0-a6e2faec4e0b"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5354c95a-a8f6-4070-a732-b2c273a0984e"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9ddba5eb-b53a-4ab0-b0c1-aedd4b3ea64d"))
        Me.grdScriptHistory = New GridControl()
        Me.txtComm = New System.Windows.Forms.RichTextBox()
        Me.txtEvent = New System.Windows.Forms.RichTextBox()
        Me.txtTrace = New System.Windows.Forms.RichTextBox()
        Me.timLoadLog = New System.Windows.Forms.Timer(Me.components)
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.grpScriptHistory = New Infragistics.Win.Misc.UltraGroupBox()
        Me.srchScriptHistory = New GridSearchControl()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        CType(Me.grpScriptHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpScriptHistory.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdScriptHistory
        '
        Me.grdScriptHistory.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdScriptHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdScriptHistory.Location = New System.Drawing.Point(2, 40)
        Me.grdScriptHistory.Name = "grdScriptHistory"
        Me.grdScriptHistory.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdScriptHistory.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdScriptHistory.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdScriptHistory.Size = New System.Drawing.Size(1075, 337)
        Me.grdScriptHistory.SkipLoadIndicator = False
        Me.grdScriptHistory.TabIndex = 0
        '
        'txtComm
        '
        Me.txtComm.Location = New System.Drawing.Point(0, 18)
        Me.txtComm.Name = "txtComm"
        Me.txtComm.Size = New System.Drawing.Size(332, 240)
        Me.txtComm.TabIndex = 1
        Me.txtComm.Text = ""
        '
        'txtEvent
        '
        Me.txtEvent.Location = New System.Drawing.Point(0, 18)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.Size = New System.Drawing.Size(342, 240)
        Me.txtEvent.TabIndex = 0
        Me.txtEvent.Text = ""
        '
        'txtTrace
        '
        Me.txtTrace.Location = New System.Drawing.Point(0, 18)
        Me.txtTrace.Name = "txtTrace"
        Me.txtTrace.Size = New System.Drawing.Size(395, 240)
        Me.txtTrace.TabIndex = 1
        Me.txtTrace.Text = ""
        '
        'timLoadLog
        '
        Me.timLoadLog.Interval = 500
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.ShowText
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1969, 535)
        DockableControlPane1.Control = Me.txtEvent
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(-96, 212, 270, 244)
        DockableControlPane1.Size = New System.Drawing.Size(95, 100)
        DockableControlPane1.Text = "Event Log"
        DockableControlPane2.Control = Me.txtComm
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(65, 208, 261, 244)
        DockableControlPane2.Size = New System.Drawing.Size(92, 100)
        DockableControlPane2.Text = "Comm Log"
        DockableControlPane3.Control = Me.txtTrace
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(19, 236, 251, 244)
        DockableControlPane3.Size = New System.Drawing.Size(110, 100)
        DockableControlPane3.Text = "Trace Log"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 2
        DockAreaPane1.Size = New System.Drawing.Size(1079, 258)
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1857, 144)
        DockableControlPane4.Control = Me.grpScriptHistory
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(90, 167, 647, 145)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Script History"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(1079, 397)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(790, 184)
        DockAreaPane3.DockedBefore = New System.Guid("2faacd28-b293-440b-b9a0-a6e2faec4e0b")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2052, 496)
        DockAreaPane3.Size = New System.Drawing.Size(335, 246)
        DockAreaPane4.DockedBefore = New System.Guid("5354c95a-a8f6-4070-a732-b2c273a0984e")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2207, 470)
        DockAreaPane4.Size = New System.Drawing.Size(325, 188)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1969, 535)
        DockAreaPane5.Size = New System.Drawing.Size(297, 216)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1857, 144)
        DockAreaPane6.Size = New System.Drawing.Size(635, 184)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SolidOpacity
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.SolidOpacity
        '
        '_FrmGenericListDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 660)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericListDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1079, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 660)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericListDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1079, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericListDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 660)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1079, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericListDetailsAutoHideControl
        '
        Me._FrmGenericListDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.Name = "_FrmGenericListDetailsAutoHideControl"
        Me._FrmGenericListDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.TabIndex = 25
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(335, 246)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.txtComm)
        Me.DockableWindow1.Location = New System.Drawing.Point(347, 5)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(332, 258)
        Me.DockableWindow1.TabIndex = 29
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(325, 188)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.txtTrace)
        Me.DockableWindow2.Location = New System.Drawing.Point(684, 5)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(395, 258)
        Me.DockableWindow2.TabIndex = 30
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(297, 216)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.txtEvent)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(342, 258)
        Me.DockableWindow3.TabIndex = 28
        '
        'grpScriptHistory
        '
        Me.grpScriptHistory.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.OfficeCategory
        Me.grpScriptHistory.Controls.Add(Me.grdScriptHistory)
        Me.grpScriptHistory.Controls.Add(Me.srchScriptHistory)
        Me.grpScriptHistory.Location = New System.Drawing.Point(0, 18)
        Me.grpScriptHistory.Name = "grpScriptHistory"
        Me.grpScriptHistory.Size = New System.Drawing.Size(1079, 379)
        Me.grpScriptHistory.TabIndex = 26
        Me.grpScriptHistory.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office
        '
        'srchScriptHistory
        '
        Me.srchScriptHistory.BackColor = System.Drawing.SystemColors.Control
        Me.srchScriptHistory.BannerImage = Nothing
        Me.srchScriptHistory.BannerLabelText = ""
        Me.srchScriptHistory.CustomLinkText = "Next"
        Me.srchScriptHistory.CustomLinkVisible = False
        Me.srchScriptHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchScriptHistory.InitialSearchText = ""
        Me.srchScriptHistory.Location = New System.Drawing.Point(2, 3)
        Me.srchScriptHistory.Name = "srchScriptHistory"
        Me.srchScriptHistory.Size = New System.Drawing.Size(1075, 37)
        Me.srchScriptHistory.TabIndex = 1
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(635, 184)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpScriptHistory)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(1079, 397)
        Me.DockableWindow4.TabIndex = 31
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(1079, 397)
        Me.WindowDockingArea5.TabIndex = 26
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 397)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1079, 263)
        Me.WindowDockingArea6.TabIndex = 27
        '
        'FrmSwitchScriptHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1079, 683)
        Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaLeft)
        Me.Name = "FrmSwitchScriptHistory"
        Me.Text = "FrmSwitchScriptHistory"
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        CType(Me.grpScriptHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpScriptHistory.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdScriptHistory As GridControl
    Friend WithEvents txtEvent As System.Windows.Forms.RichTextBox
    Friend WithEvents txtComm As System.Windows.Forms.RichTextBox
    Friend WithEvents txtTrace As System.Windows.Forms.RichTextBox
    Friend WithEvents timLoadLog As System.Windows.Forms.Timer
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpScriptHistory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents srchScriptHistory As GridSearchControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
