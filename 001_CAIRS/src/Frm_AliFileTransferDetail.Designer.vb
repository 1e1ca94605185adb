<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AliFileTransferDetail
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

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.splitLogsAndLogDetails = New System.Windows.Forms.SplitContainer()
        Me.gridLogList = New CAIRS.GridControl()
        Me.logDetailsTxtBox = New System.Windows.Forms.RichTextBox()
        Me.grpLogs = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcAliFileTransfer = New CAIRS.AddModifyDisplayControl()
        Me.splitFrm = New System.Windows.Forms.SplitContainer()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitLogsAndLogDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitLogsAndLogDetails.Panel1.SuspendLayout()
        Me.splitLogsAndLogDetails.Panel2.SuspendLayout()
        Me.splitLogsAndLogDetails.SuspendLayout()
        CType(Me.grpLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLogs.SuspendLayout()
        CType(Me.splitFrm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFrm.Panel1.SuspendLayout()
        Me.splitFrm.Panel2.SuspendLayout()
        Me.splitFrm.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VistaOutlook
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TranslucentBlend
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.DockContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Window2000
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 415)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 415)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 415)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
        '
        'splitLogsAndLogDetails
        '
        Me.splitLogsAndLogDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitLogsAndLogDetails.Location = New System.Drawing.Point(2, 3)
        Me.splitLogsAndLogDetails.Name = "splitLogsAndLogDetails"
        '
        'splitLogsAndLogDetails.Panel1
        '
        Me.splitLogsAndLogDetails.Panel1.Controls.Add(Me.gridLogList)
        '
        'splitLogsAndLogDetails.Panel2
        '
        Me.splitLogsAndLogDetails.Panel2.Controls.Add(Me.logDetailsTxtBox)
        Me.splitLogsAndLogDetails.Size = New System.Drawing.Size(660, 254)
        Me.splitLogsAndLogDetails.SplitterDistance = 219
        Me.splitLogsAndLogDetails.TabIndex = 28
        '
        'gridLogList
        '
        Me.gridLogList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridLogList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLogList.Location = New System.Drawing.Point(0, 0)
        Me.gridLogList.Name = "gridLogList"
        Me.gridLogList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.gridLogList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.gridLogList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridLogList.Size = New System.Drawing.Size(219, 254)
        Me.gridLogList.TabIndex = 0
        '
        'logDetailsTxtBox
        '
        Me.logDetailsTxtBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.logDetailsTxtBox.Location = New System.Drawing.Point(0, 0)
        Me.logDetailsTxtBox.Name = "logDetailsTxtBox"
        Me.logDetailsTxtBox.ReadOnly = True
        Me.logDetailsTxtBox.Size = New System.Drawing.Size(437, 254)
        Me.logDetailsTxtBox.TabIndex = 0
        Me.logDetailsTxtBox.Text = ""
        '
        'grpLogs
        '
        Me.grpLogs.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpLogs.Controls.Add(Me.splitLogsAndLogDetails)
        Me.grpLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLogs.Location = New System.Drawing.Point(0, 0)
        Me.grpLogs.Name = "grpLogs"
        Me.grpLogs.Size = New System.Drawing.Size(664, 259)
        Me.grpLogs.TabIndex = 28
        Me.grpLogs.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcAliFileTransfer
        '
        Me.amcAliFileTransfer.BackColor = System.Drawing.Color.White
        Me.amcAliFileTransfer.BannerImage = Nothing
        Me.amcAliFileTransfer.BannerLabelText = Nothing
        Me.amcAliFileTransfer.BannerVisible = False
        Me.amcAliFileTransfer.Caption = Nothing
        Me.amcAliFileTransfer.DefaultCustomDisplayDataset = Nothing
        Me.amcAliFileTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAliFileTransfer.DontRetrieveDropDown = Nothing
        Me.amcAliFileTransfer.IsValidateParticularFields = False
        Me.amcAliFileTransfer.Location = New System.Drawing.Point(0, 0)
        Me.amcAliFileTransfer.LstLimitFieldVisibility = Nothing
        Me.amcAliFileTransfer.ModelState = Nothing
        Me.amcAliFileTransfer.Name = "amcAliFileTransfer"
        Me.amcAliFileTransfer.ShowBannerCaption = False
        Me.amcAliFileTransfer.ShowCaption = False
        Me.amcAliFileTransfer.ShowCardView = True
        Me.amcAliFileTransfer.ShowImageSelectorOnByteField = True
        Me.amcAliFileTransfer.Size = New System.Drawing.Size(664, 152)
        Me.amcAliFileTransfer.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAliFileTransfer.TabIndex = 26
        '
        'splitFrm
        '
        Me.splitFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitFrm.Location = New System.Drawing.Point(0, 0)
        Me.splitFrm.Name = "splitFrm"
        Me.splitFrm.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitFrm.Panel1
        '
        Me.splitFrm.Panel1.Controls.Add(Me.amcAliFileTransfer)
        '
        'splitFrm.Panel2
        '
        Me.splitFrm.Panel2.Controls.Add(Me.grpLogs)
        Me.splitFrm.Size = New System.Drawing.Size(664, 415)
        Me.splitFrm.SplitterDistance = 152
        Me.splitFrm.TabIndex = 29
        '
        'Frm_AliFileTransferDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 438)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.splitFrm)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Frm_AliFileTransferDetail"
        Me.Text = "CAIRSbaseForm1"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.splitFrm, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitLogsAndLogDetails.Panel1.ResumeLayout(False)
        Me.splitLogsAndLogDetails.Panel2.ResumeLayout(False)
        CType(Me.splitLogsAndLogDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitLogsAndLogDetails.ResumeLayout(False)
        CType(Me.grpLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLogs.ResumeLayout(False)
        Me.splitFrm.Panel1.ResumeLayout(False)
        Me.splitFrm.Panel2.ResumeLayout(False)
        CType(Me.splitFrm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFrm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents splitLogsAndLogDetails As System.Windows.Forms.SplitContainer
    Friend WithEvents grpLogs As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents logDetailsTxtBox As System.Windows.Forms.RichTextBox
    Friend WithEvents gridLogList As GridControl
    Friend WithEvents splitFrm As System.Windows.Forms.SplitContainer
    Friend WithEvents amcAliFileTransfer As AddModifyDisplayControl
End Class
