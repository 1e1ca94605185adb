<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListCustomization
    Inherits System.Windows.Forms.Form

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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolTipInfo2 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Loads the custom display settings for the profile selected in the dropdown", Infragistics.Win.ToolTipImage.Default, "Load Custom Display Settings", Infragistics.Win.DefaultableBoolean.[Default])
        Dim UltraToolTipInfo4 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("List of profiles for which custom display settings can be loaded", Infragistics.Win.ToolTipImage.Default, "Profile to Load", Infragistics.Win.DefaultableBoolean.[Default])
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolTipInfo3 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("The profiles that are checked below will be updated when the custom display settings are applied.", Infragistics.Win.ToolTipImage.Default, "Profiles to update", Infragistics.Win.DefaultableBoolean.[Default])
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmListCustomization))
        Me.pnlMain = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnApplyAndClose = New Infragistics.Win.Misc.UltraButton
        Me.cboCustomizeFor = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lblCustomizeFor = New Infragistics.Win.Misc.UltraLabel
        Me.grpProfile = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnLoadDisplay = New Infragistics.Win.Misc.UltraButton
        Me.cboProfile = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lblAdditionalProfiles = New Infragistics.Win.Misc.UltraLabel
        Me.tipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.lblTableName = New Infragistics.Win.Misc.UltraLabel
        Me.grdProperties = New GridControl
        Me.bannerProperties = New GridSearchControl
        Me.grdProfile = New GridControl
        Me.grdLayout = New GridControl
        Me.bannerLayout = New GridSearchControl
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.cboCustomizeFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProfile.SuspendLayout()
        CType(Me.cboProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.pnlMain.Controls.Add(Me.lblTableName)
        Me.pnlMain.Controls.Add(Me.btnApply)
        Me.pnlMain.Controls.Add(Me.btnApplyAndClose)
        Me.pnlMain.Controls.Add(Me.cboCustomizeFor)
        Me.pnlMain.Controls.Add(Me.lblCustomizeFor)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(611, 35)
        Me.pnlMain.TabIndex = 12
        Me.pnlMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnApply.Location = New System.Drawing.Point(286, 3)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(73, 27)
        Me.btnApply.TabIndex = 17
        Me.btnApply.Text = "&Save"
        '
        'btnApplyAndClose
        '
        Me.btnApplyAndClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnApplyAndClose.Location = New System.Drawing.Point(365, 3)
        Me.btnApplyAndClose.Name = "btnApplyAndClose"
        Me.btnApplyAndClose.Size = New System.Drawing.Size(112, 27)
        Me.btnApplyAndClose.TabIndex = 16
        Me.btnApplyAndClose.Text = "Save and &Close"
        '
        'cboCustomizeFor
        '
        Me.cboCustomizeFor.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboCustomizeFor.Location = New System.Drawing.Point(105, 7)
        Me.cboCustomizeFor.Name = "cboCustomizeFor"
        Me.cboCustomizeFor.Size = New System.Drawing.Size(175, 21)
        Me.cboCustomizeFor.TabIndex = 8
        '
        'lblCustomizeFor
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblCustomizeFor.Appearance = Appearance1
        Me.lblCustomizeFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomizeFor.Location = New System.Drawing.Point(5, 1)
        Me.lblCustomizeFor.Name = "lblCustomizeFor"
        Me.lblCustomizeFor.Size = New System.Drawing.Size(94, 33)
        Me.lblCustomizeFor.TabIndex = 7
        Me.lblCustomizeFor.Text = "Customize for"
        '
        'grpProfile
        '
        Me.grpProfile.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpProfile.Controls.Add(Me.btnLoadDisplay)
        Me.grpProfile.Controls.Add(Me.grdProfile)
        Me.grpProfile.Controls.Add(Me.cboProfile)
        Me.grpProfile.Controls.Add(Me.lblAdditionalProfiles)
        Me.grpProfile.Dock = System.Windows.Forms.DockStyle.Right
        Me.grpProfile.Location = New System.Drawing.Point(333, 135)
        Me.grpProfile.Name = "grpProfile"
        Me.grpProfile.Size = New System.Drawing.Size(278, 287)
        Me.grpProfile.TabIndex = 15
        Me.grpProfile.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'btnLoadDisplay
        '
        Me.btnLoadDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadDisplay.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnLoadDisplay.Enabled = False
        Me.btnLoadDisplay.Location = New System.Drawing.Point(181, 6)
        Me.btnLoadDisplay.Name = "btnLoadDisplay"
        Me.btnLoadDisplay.Size = New System.Drawing.Size(89, 25)
        Me.btnLoadDisplay.TabIndex = 17
        Me.btnLoadDisplay.Text = "&Load Display"
        UltraToolTipInfo2.ToolTipText = "Loads the custom display settings for the profile selected in the dropdown"
        UltraToolTipInfo2.ToolTipTitle = "Load Custom Display Settings"
        Me.tipInfo.SetUltraToolTip(Me.btnLoadDisplay, UltraToolTipInfo2)
        '
        'cboProfile
        '
        Me.cboProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProfile.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboProfile.Location = New System.Drawing.Point(7, 8)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(168, 21)
        Me.cboProfile.TabIndex = 9
        UltraToolTipInfo4.ToolTipText = "List of profiles for which custom display settings can be loaded"
        UltraToolTipInfo4.ToolTipTitle = "Profile to Load"
        Me.tipInfo.SetUltraToolTip(Me.cboProfile, UltraToolTipInfo4)
        '
        'lblAdditionalProfiles
        '
        Me.lblAdditionalProfiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblAdditionalProfiles.Appearance = Appearance2
        Me.lblAdditionalProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalProfiles.Location = New System.Drawing.Point(7, 33)
        Me.lblAdditionalProfiles.Name = "lblAdditionalProfiles"
        Me.lblAdditionalProfiles.Size = New System.Drawing.Size(263, 21)
        Me.lblAdditionalProfiles.TabIndex = 10
        Me.lblAdditionalProfiles.Text = "Profiles to update"
        UltraToolTipInfo3.ToolTipText = "The profiles that are checked below will be updated when the custom display setti" & _
            "ngs are applied."
        UltraToolTipInfo3.ToolTipTitle = "Profiles to update"
        Me.tipInfo.SetUltraToolTip(Me.lblAdditionalProfiles, UltraToolTipInfo3)
        '
        'tipInfo
        '
        Me.tipInfo.AutoPopDelay = 10000
        Me.tipInfo.ContainingControl = Me
        Me.tipInfo.ToolTipImage = Infragistics.Win.ToolTipImage.Info
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.UltraGroupBox1.Controls.Add(Me.grdProperties)
        Me.UltraGroupBox1.Controls.Add(Me.bannerProperties)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 135)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(333, 287)
        Me.UltraGroupBox1.TabIndex = 16
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.UltraGroupBox2.Controls.Add(Me.grdLayout)
        Me.UltraGroupBox2.Controls.Add(Me.bannerLayout)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 35)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(611, 100)
        Me.UltraGroupBox2.TabIndex = 17
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lblTableName
        '
        Me.lblTableName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblTableName.Appearance = Appearance3
        Me.lblTableName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTableName.Location = New System.Drawing.Point(483, 0)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(126, 33)
        Me.lblTableName.TabIndex = 18
        '
        'grdProperties
        '
        Me.grdProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdProperties.GridDataset = Nothing
        Me.grdProperties.Location = New System.Drawing.Point(2, 38)
        Me.grdProperties.Name = "grdProperties"
        Me.grdProperties.Size = New System.Drawing.Size(329, 247)
        Me.grdProperties.TabIndex = 14
        '
        'bannerProperties
        '
        Me.bannerProperties.BackColor = System.Drawing.SystemColors.Control
        Me.bannerProperties.BannerImage = My.Resources.Images.History_24_Configuration
        Me.bannerProperties.BannerLabelText = "Column Properties"
        Me.bannerProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.bannerProperties.InitialSearchText = "Search"
        Me.bannerProperties.CustomLinkText = "Next"
        Me.bannerProperties.CustomLinkVisible = False
        Me.bannerProperties.Location = New System.Drawing.Point(2, 3)
        Me.bannerProperties.Name = "bannerProperties"
        Me.bannerProperties.ShowSearchOptions = False
        Me.bannerProperties.Size = New System.Drawing.Size(329, 35)
        Me.bannerProperties.TabIndex = 15
        Me.bannerProperties.TableSearchResults = Nothing
        Me.bannerProperties.TableToSearch = Nothing
        '
        'grdProfile
        '
        Me.grdProfile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProfile.GridDataset = Nothing
        Me.grdProfile.Location = New System.Drawing.Point(7, 60)
        Me.grdProfile.Name = "grdProfile"
        Me.grdProfile.Size = New System.Drawing.Size(263, 220)
        Me.grdProfile.TabIndex = 14
        '
        'grdLayout
        '
        Me.grdLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLayout.GridDataset = Nothing
        Me.grdLayout.Location = New System.Drawing.Point(2, 38)
        Me.grdLayout.Name = "grdLayout"
        Me.grdLayout.Size = New System.Drawing.Size(607, 60)
        Me.grdLayout.TabIndex = 15
        '
        'bannerLayout
        '
        Me.bannerLayout.BackColor = System.Drawing.SystemColors.Control
        Me.bannerLayout.BannerImage = My.Resources.Images.History_24_Edit
        Me.bannerLayout.BannerLabelText = "Column Layout"
        Me.bannerLayout.Dock = System.Windows.Forms.DockStyle.Top
        Me.bannerLayout.InitialSearchText = "Search"
        Me.bannerLayout.CustomLinkText = "Next"
        Me.bannerLayout.CustomLinkVisible = False
        Me.bannerLayout.Location = New System.Drawing.Point(2, 3)
        Me.bannerLayout.Name = "bannerLayout"
        Me.bannerLayout.ShowSearchOptions = False
        Me.bannerLayout.Size = New System.Drawing.Size(607, 35)
        Me.bannerLayout.TabIndex = 16
        Me.bannerLayout.TableSearchResults = Nothing
        Me.bannerLayout.TableToSearch = Nothing
        '
        'FrmListCustomization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 422)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.grpProfile)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmListCustomization"
        Me.Text = "Customize Display"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.cboCustomizeFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProfile.ResumeLayout(False)
        Me.grpProfile.PerformLayout()
        CType(Me.cboProfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboCustomizeFor As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblCustomizeFor As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpProfile As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboProfile As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents grdProfile As GridControl
    Friend WithEvents lblAdditionalProfiles As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents tipInfo As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Friend WithEvents btnApplyAndClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdProperties As GridControl
    Friend WithEvents bannerProperties As GridSearchControl
    Friend WithEvents btnLoadDisplay As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdLayout As GridControl
    Friend WithEvents bannerLayout As GridSearchControl
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTableName As Infragistics.Win.Misc.UltraLabel
End Class
