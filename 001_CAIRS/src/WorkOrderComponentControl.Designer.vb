<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WorkOrderComponentControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcSetDevice = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcSubscriber = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcCircuit = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcAccount = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcCellPhone = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcAuthCode = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcGeneralTask = New CAIRS.AddModifyDisplayControl()
        Me.grpComponents = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grpComponentViewOptions = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkComponentListView = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponents.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponentViewOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.amcSetDevice)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(585, 220)
        '
        'amcSetDevice
        '
        Me.amcSetDevice.AutoScroll = True
        Me.amcSetDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSetDevice.BackColor = System.Drawing.Color.White
        Me.amcSetDevice.BannerImage = Nothing
        Me.amcSetDevice.BannerLabelText = Nothing
        Me.amcSetDevice.BannerVisible = False
        Me.amcSetDevice.Caption = Nothing
        Me.amcSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSetDevice.DontRetrieveDropDown = Nothing
        Me.amcSetDevice.IsValidateParticularFields = False
        Me.amcSetDevice.Location = New System.Drawing.Point(0, 0)
        Me.amcSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcSetDevice.ModelState = Nothing
        Me.amcSetDevice.Name = "amcSetDevice"
        Me.amcSetDevice.ShowBannerCaption = False
        Me.amcSetDevice.ShowCaption = True
        Me.amcSetDevice.ShowCardView = True
        Me.amcSetDevice.ShowImageSelectorOnByteField = True
        Me.amcSetDevice.Size = New System.Drawing.Size(585, 220)
        Me.amcSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetDevice.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.amcSubscriber)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(565, 188)
        '
        'amcSubscriber
        '
        Me.amcSubscriber.AutoScroll = True
        Me.amcSubscriber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSubscriber.BackColor = System.Drawing.Color.White
        Me.amcSubscriber.BannerImage = Nothing
        Me.amcSubscriber.BannerLabelText = Nothing
        Me.amcSubscriber.BannerVisible = False
        Me.amcSubscriber.Caption = Nothing
        Me.amcSubscriber.DefaultCustomDisplayDataset = Nothing
        Me.amcSubscriber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubscriber.DontRetrieveDropDown = Nothing
        Me.amcSubscriber.IsValidateParticularFields = False
        Me.amcSubscriber.Location = New System.Drawing.Point(0, 0)
        Me.amcSubscriber.LstLimitFieldVisibility = Nothing
        Me.amcSubscriber.ModelState = Nothing
        Me.amcSubscriber.Name = "amcSubscriber"
        Me.amcSubscriber.ShowBannerCaption = False
        Me.amcSubscriber.ShowCaption = True
        Me.amcSubscriber.ShowCardView = True
        Me.amcSubscriber.ShowImageSelectorOnByteField = True
        Me.amcSubscriber.Size = New System.Drawing.Size(565, 188)
        Me.amcSubscriber.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubscriber.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.amcCircuit)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(565, 188)
        '
        'amcCircuit
        '
        Me.amcCircuit.AutoScroll = True
        Me.amcCircuit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCircuit.BackColor = System.Drawing.Color.White
        Me.amcCircuit.BannerImage = Nothing
        Me.amcCircuit.BannerLabelText = Nothing
        Me.amcCircuit.BannerVisible = False
        Me.amcCircuit.Caption = Nothing
        Me.amcCircuit.DefaultCustomDisplayDataset = Nothing
        Me.amcCircuit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCircuit.DontRetrieveDropDown = Nothing
        Me.amcCircuit.IsValidateParticularFields = False
        Me.amcCircuit.Location = New System.Drawing.Point(0, 0)
        Me.amcCircuit.LstLimitFieldVisibility = Nothing
        Me.amcCircuit.ModelState = Nothing
        Me.amcCircuit.Name = "amcCircuit"
        Me.amcCircuit.ShowBannerCaption = False
        Me.amcCircuit.ShowCaption = True
        Me.amcCircuit.ShowCardView = True
        Me.amcCircuit.ShowImageSelectorOnByteField = True
        Me.amcCircuit.Size = New System.Drawing.Size(565, 188)
        Me.amcCircuit.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCircuit.TabIndex = 0
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.amcAccount)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(565, 188)
        '
        'amcAccount
        '
        Me.amcAccount.AutoScroll = True
        Me.amcAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAccount.BackColor = System.Drawing.Color.White
        Me.amcAccount.BannerImage = Nothing
        Me.amcAccount.BannerLabelText = Nothing
        Me.amcAccount.BannerVisible = False
        Me.amcAccount.Caption = Nothing
        Me.amcAccount.DefaultCustomDisplayDataset = Nothing
        Me.amcAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAccount.DontRetrieveDropDown = Nothing
        Me.amcAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAccount.IsValidateParticularFields = False
        Me.amcAccount.Location = New System.Drawing.Point(0, 0)
        Me.amcAccount.LstLimitFieldVisibility = Nothing
        Me.amcAccount.ModelState = Nothing
        Me.amcAccount.Name = "amcAccount"
        Me.amcAccount.ShowBannerCaption = False
        Me.amcAccount.ShowCaption = True
        Me.amcAccount.ShowCardView = True
        Me.amcAccount.ShowImageSelectorOnByteField = True
        Me.amcAccount.Size = New System.Drawing.Size(565, 188)
        Me.amcAccount.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAccount.TabIndex = 0
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.amcCellPhone)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(565, 188)
        '
        'amcCellPhone
        '
        Me.amcCellPhone.AutoScroll = True
        Me.amcCellPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCellPhone.BackColor = System.Drawing.Color.White
        Me.amcCellPhone.BannerImage = Nothing
        Me.amcCellPhone.BannerLabelText = Nothing
        Me.amcCellPhone.BannerVisible = False
        Me.amcCellPhone.Caption = Nothing
        Me.amcCellPhone.DefaultCustomDisplayDataset = Nothing
        Me.amcCellPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCellPhone.DontRetrieveDropDown = Nothing
        Me.amcCellPhone.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcCellPhone.IsValidateParticularFields = False
        Me.amcCellPhone.Location = New System.Drawing.Point(0, 0)
        Me.amcCellPhone.LstLimitFieldVisibility = Nothing
        Me.amcCellPhone.ModelState = Nothing
        Me.amcCellPhone.Name = "amcCellPhone"
        Me.amcCellPhone.ShowBannerCaption = False
        Me.amcCellPhone.ShowCaption = True
        Me.amcCellPhone.ShowCardView = True
        Me.amcCellPhone.ShowImageSelectorOnByteField = True
        Me.amcCellPhone.Size = New System.Drawing.Size(565, 188)
        Me.amcCellPhone.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCellPhone.TabIndex = 0
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.amcAuthCode)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(565, 188)
        '
        'amcAuthCode
        '
        Me.amcAuthCode.AutoScroll = True
        Me.amcAuthCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAuthCode.BackColor = System.Drawing.Color.White
        Me.amcAuthCode.BannerImage = Nothing
        Me.amcAuthCode.BannerLabelText = Nothing
        Me.amcAuthCode.BannerVisible = False
        Me.amcAuthCode.Caption = Nothing
        Me.amcAuthCode.DefaultCustomDisplayDataset = Nothing
        Me.amcAuthCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAuthCode.DontRetrieveDropDown = Nothing
        Me.amcAuthCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAuthCode.IsValidateParticularFields = False
        Me.amcAuthCode.Location = New System.Drawing.Point(0, 0)
        Me.amcAuthCode.LstLimitFieldVisibility = Nothing
        Me.amcAuthCode.ModelState = Nothing
        Me.amcAuthCode.Name = "amcAuthCode"
        Me.amcAuthCode.ShowBannerCaption = False
        Me.amcAuthCode.ShowCaption = True
        Me.amcAuthCode.ShowCardView = True
        Me.amcAuthCode.ShowImageSelectorOnByteField = True
        Me.amcAuthCode.Size = New System.Drawing.Size(565, 188)
        Me.amcAuthCode.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAuthCode.TabIndex = 0
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.amcGeneralTask)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(565, 188)
        '
        'amcGeneralTask
        '
        Me.amcGeneralTask.AutoScroll = True
        Me.amcGeneralTask.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcGeneralTask.BackColor = System.Drawing.Color.White
        Me.amcGeneralTask.BannerImage = Nothing
        Me.amcGeneralTask.BannerLabelText = Nothing
        Me.amcGeneralTask.BannerVisible = False
        Me.amcGeneralTask.Caption = Nothing
        Me.amcGeneralTask.DefaultCustomDisplayDataset = Nothing
        Me.amcGeneralTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcGeneralTask.DontRetrieveDropDown = Nothing
        Me.amcGeneralTask.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcGeneralTask.IsValidateParticularFields = False
        Me.amcGeneralTask.Location = New System.Drawing.Point(0, 0)
        Me.amcGeneralTask.LstLimitFieldVisibility = Nothing
        Me.amcGeneralTask.ModelState = Nothing
        Me.amcGeneralTask.Name = "amcGeneralTask"
        Me.amcGeneralTask.ShowBannerCaption = False
        Me.amcGeneralTask.ShowCaption = True
        Me.amcGeneralTask.ShowCardView = True
        Me.amcGeneralTask.ShowImageSelectorOnByteField = True
        Me.amcGeneralTask.Size = New System.Drawing.Size(565, 188)
        Me.amcGeneralTask.SuspendDisplayCustomizationChangeSaving = False
        Me.amcGeneralTask.TabIndex = 0
        '
        'grpComponents
        '
        Me.grpComponents.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.AllRectangular
        Me.grpComponents.Controls.Add(Me.UltraTabControl1)
        Me.grpComponents.Controls.Add(Me.grpComponentViewOptions)
        Me.grpComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpComponents.Location = New System.Drawing.Point(0, 0)
        Me.grpComponents.Name = "grpComponents"
        Me.grpComponents.Size = New System.Drawing.Size(591, 272)
        Me.grpComponents.TabIndex = 26
        Me.grpComponents.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.CloseButtonLocation = Infragistics.Win.UltraWinTabs.TabCloseButtonLocation.None
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 27)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(587, 243)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio2005
        Me.UltraTabControl1.TabIndex = 2
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.Key = "SetDevice"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Set Devices"
        UltraTab2.Key = "Subscriber"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Subscribers"
        UltraTab3.Key = "Circuit"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Circuits"
        UltraTab4.Key = "Account"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Accounts"
        UltraTab5.Key = "CellPhone"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Cell Phones"
        UltraTab6.Key = "AuthCodes"
        UltraTab6.TabPage = Me.UltraTabPageControl6
        UltraTab6.Text = "Auth Codes"
        UltraTab7.Key = "General"
        UltraTab7.TabPage = Me.UltraTabPageControl7
        UltraTab7.Text = "General Tasks"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        Me.UltraTabControl1.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(585, 220)
        '
        'grpComponentViewOptions
        '
        Me.grpComponentViewOptions.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.AllRectangular
        Me.grpComponentViewOptions.Controls.Add(Me.chkComponentListView)
        Me.grpComponentViewOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpComponentViewOptions.Location = New System.Drawing.Point(2, 3)
        Me.grpComponentViewOptions.Name = "grpComponentViewOptions"
        Me.grpComponentViewOptions.Size = New System.Drawing.Size(587, 24)
        Me.grpComponentViewOptions.TabIndex = 1
        Me.grpComponentViewOptions.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'chkComponentListView
        '
        Me.chkComponentListView.BackColor = System.Drawing.Color.Transparent
        Me.chkComponentListView.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkComponentListView.Location = New System.Drawing.Point(5, 6)
        Me.chkComponentListView.Name = "chkComponentListView"
        Me.chkComponentListView.Size = New System.Drawing.Size(81, 14)
        Me.chkComponentListView.TabIndex = 0
        Me.chkComponentListView.Text = "List View"
        '
        'WorkOrderComponentControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpComponents)
        Me.Name = "WorkOrderComponent"
        Me.Size = New System.Drawing.Size(591, 272)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponents.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponentViewOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpComponents As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcSetDevice As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcSubscriber As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcCircuit As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcAccount As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcCellPhone As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcAuthCode As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcGeneralTask As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpComponentViewOptions As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkComponentListView As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
