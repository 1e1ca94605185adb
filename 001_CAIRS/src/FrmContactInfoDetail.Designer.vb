<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContactInfoDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("88d69cea-f278-48c3-9721-21f643c584d2"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c49d6f9b-b860-4ca8-b0ba-c478adb78e92"), New System.Guid("f9097138-bb8e-41dc-a83b-62252a11d522"), 0, New System.Guid("88d69cea-f278-48c3-9721-21f643c584d2"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("3ac984de-29ed-4b72-89e3-6f75682e182a"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2312f1a3-dab7-43ce-ab18-8c04c46f9fc9"), New System.Guid("b31da71d-0a1b-445f-baa2-3effe1b4f627"), 0, New System.Guid("3ac984de-29ed-4b72-89e3-6f75682e182a"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f9097138-bb8e-41dc-a83b-62252a11d522"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b31da71d-0a1b-445f-baa2-3effe1b4f627"))
        Me.grpSubscriber = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSubscriber = New CAIRS.AddModifyDisplayControl()
        Me.grpTCO = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcTCO = New CAIRS.AddModifyDisplayControl()
        Me.chkUseListView = New System.Windows.Forms.CheckBox()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpSubscriber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSubscriber.SuspendLayout()
        CType(Me.grpTCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTCO.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSubscriber
        '
        Me.grpSubscriber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsXPBorder
        Me.grpSubscriber.Controls.Add(Me.amcSubscriber)
        Me.grpSubscriber.Location = New System.Drawing.Point(0, 19)
        Me.grpSubscriber.Name = "grpSubscriber"
        Me.grpSubscriber.Size = New System.Drawing.Size(372, 582)
        Me.grpSubscriber.TabIndex = 27
        Me.grpSubscriber.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcSubscriber
        '
        Me.amcSubscriber.BackColor = System.Drawing.Color.White
        Me.amcSubscriber.BannerImage = Nothing
        Me.amcSubscriber.BannerLabelText = Nothing
        Me.amcSubscriber.BannerVisible = False
        Me.amcSubscriber.Caption = Nothing
        Me.amcSubscriber.DefaultCustomDisplayDataset = Nothing
        Me.amcSubscriber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubscriber.DontRetrieveDropDown = Nothing
        Me.amcSubscriber.IsValidateParticularFields = False
        Me.amcSubscriber.Location = New System.Drawing.Point(2, 3)
        Me.amcSubscriber.LstLimitFieldVisibility = Nothing
        Me.amcSubscriber.ModelState = Nothing
        Me.amcSubscriber.Name = "amcSubscriber"
        Me.amcSubscriber.ShowBannerCaption = False
        Me.amcSubscriber.ShowCaption = False
        Me.amcSubscriber.ShowCardView = True
        Me.amcSubscriber.ShowImageSelectorOnByteField = True
        Me.amcSubscriber.Size = New System.Drawing.Size(368, 577)
        Me.amcSubscriber.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubscriber.TabIndex = 0
        '
        'grpTCO
        '
        Me.grpTCO.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsXPBorder
        Me.grpTCO.Controls.Add(Me.amcTCO)
        Me.grpTCO.Controls.Add(Me.chkUseListView)
        Me.grpTCO.Location = New System.Drawing.Point(0, 19)
        Me.grpTCO.Name = "grpTCO"
        Me.grpTCO.Size = New System.Drawing.Size(625, 582)
        Me.grpTCO.TabIndex = 26
        Me.grpTCO.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcTCO
        '
        Me.amcTCO.BackColor = System.Drawing.Color.White
        Me.amcTCO.BannerImage = Nothing
        Me.amcTCO.BannerLabelText = Nothing
        Me.amcTCO.BannerVisible = False
        Me.amcTCO.Caption = Nothing
        Me.amcTCO.DefaultCustomDisplayDataset = Nothing
        Me.amcTCO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcTCO.DontRetrieveDropDown = Nothing
        Me.amcTCO.IsValidateParticularFields = False
        Me.amcTCO.Location = New System.Drawing.Point(2, 20)
        Me.amcTCO.LstLimitFieldVisibility = Nothing
        Me.amcTCO.ModelState = Nothing
        Me.amcTCO.Name = "amcTCO"
        Me.amcTCO.ShowBannerCaption = False
        Me.amcTCO.ShowCaption = False
        Me.amcTCO.ShowCardView = True
        Me.amcTCO.ShowImageSelectorOnByteField = True
        Me.amcTCO.Size = New System.Drawing.Size(621, 560)
        Me.amcTCO.SuspendDisplayCustomizationChangeSaving = False
        Me.amcTCO.TabIndex = 2
        '
        'chkUseListView
        '
        Me.chkUseListView.AutoSize = True
        Me.chkUseListView.BackColor = System.Drawing.Color.Transparent
        Me.chkUseListView.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkUseListView.Location = New System.Drawing.Point(2, 3)
        Me.chkUseListView.Name = "chkUseListView"
        Me.chkUseListView.Size = New System.Drawing.Size(621, 17)
        Me.chkUseListView.TabIndex = 1
        Me.chkUseListView.Text = "&List View"
        Me.chkUseListView.UseVisualStyleBackColor = False
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Vertical
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("3ac984de-29ed-4b72-89e3-6f75682e182a")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1263, 359)
        DockableControlPane1.Control = Me.grpSubscriber
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(51, 132, 369, 406)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Related Subscriber"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(372, 601)
        DockAreaPane2.DockedBefore = New System.Guid("f9097138-bb8e-41dc-a83b-62252a11d522")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2227, 364)
        DockableControlPane2.Control = Me.grpTCO
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(469, 107, 403, 351)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Related TCO"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(625, 601)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(380, 587)
        DockAreaPane3.DockedBefore = New System.Guid("b31da71d-0a1b-445f-baa2-3effe1b4f627")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1263, 359)
        DockAreaPane3.Size = New System.Drawing.Size(372, 475)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2227, 364)
        DockAreaPane4.Size = New System.Drawing.Size(380, 427)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SolidTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.Horizontal
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Wizard
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 587)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(994, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 587)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 22
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(994, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 587)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(994, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_CAIRSDetailsFormBaseAutoHideControl
        '
        Me._CAIRSDetailsFormBaseAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.Name = "_CAIRSDetailsFormBaseAutoHideControl"
        Me._CAIRSDetailsFormBaseAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.TabIndex = 25
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(377, 601)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSubscriber)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(372, 601)
        Me.DockableWindow1.TabIndex = 26
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(377, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(625, 601)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpTCO)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(625, 601)
        Me.DockableWindow2.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(377, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(372, 475)
        Me.WindowDockingArea3.TabIndex = 26
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(380, 427)
        Me.WindowDockingArea4.TabIndex = 27
        '
        'FrmContactInfoDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 624)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmContactInfoDetail"
        Me.Text = "Contact Info"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.grpSubscriber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSubscriber.ResumeLayout(False)
        CType(Me.grpTCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTCO.ResumeLayout(False)
        Me.grpTCO.PerformLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpSubscriber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpTCO As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcSubscriber As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents chkUseListView As System.Windows.Forms.CheckBox
    Friend WithEvents amcTCO As CAIRS.AddModifyDisplayControl

End Class
