<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCreateNewOrderByPackageWizard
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.WizardTemplate1 = New MivaVik.WizardTemplate
        Me.pageOrderInformation = New MivaVik.WizardPage
        Me.amcWorkOrder1 = New CAIRS.AddModifyDisplayControl
        Me.pagePackageSelection = New MivaVik.WizardPage
        Me.grdPackageSelection = New CAIRS.GridControl
        Me.searchPackageSelection = New CAIRS.GridSearchControl
        Me.pagePackageDetails = New MivaVik.WizardPage
        Me.grdPackageFields = New CAIRS.GridControl
        Me.grdPackageDetailList = New CAIRS.GridControl
        Me.pnlPackageDetail = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboSelectPackage = New System.Windows.Forms.ComboBox
        Me.lblSelectPackage = New Infragistics.Win.Misc.UltraLabel
        Me.pageFinish = New MivaVik.WizardPage
        Me.pagePackageType = New MivaVik.WizardPage
        Me.grdAssignmentList = New CAIRS.GridControl
        Me.searchAssignmentList = New CAIRS.GridSearchControl
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboAction = New System.Windows.Forms.ComboBox
        Me.lblAction = New Infragistics.Win.Misc.UltraLabel
        Me.cboPackageType = New System.Windows.Forms.ComboBox
        Me.lblPackageType = New Infragistics.Win.Misc.UltraLabel
        Me.WizardTemplate1.SuspendLayout()
        Me.pageOrderInformation.SuspendLayout()
        Me.pagePackageSelection.SuspendLayout()
        Me.pagePackageDetails.SuspendLayout()
        CType(Me.pnlPackageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPackageDetail.SuspendLayout()
        Me.pagePackageType.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardTemplate1
        '
        Me.WizardTemplate1.BannerImage = Nothing
        Me.WizardTemplate1.Controls.Add(Me.pageOrderInformation)
        Me.WizardTemplate1.Controls.Add(Me.pagePackageSelection)
        Me.WizardTemplate1.Controls.Add(Me.pagePackageDetails)
        Me.WizardTemplate1.Controls.Add(Me.pageFinish)
        Me.WizardTemplate1.Controls.Add(Me.pagePackageType)
        Me.WizardTemplate1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardTemplate1.Location = New System.Drawing.Point(0, 0)
        Me.WizardTemplate1.Name = "WizardTemplate1"
        Me.WizardTemplate1.Pages.Add(Me.pageOrderInformation)
        Me.WizardTemplate1.Pages.Add(Me.pagePackageType)
        Me.WizardTemplate1.Pages.Add(Me.pagePackageSelection)
        Me.WizardTemplate1.Pages.Add(Me.pagePackageDetails)
        Me.WizardTemplate1.Pages.Add(Me.pageFinish)
        Me.WizardTemplate1.Size = New System.Drawing.Size(620, 331)
        Me.WizardTemplate1.StartItemIndex = 0
        Me.WizardTemplate1.TabIndex = 0
        '
        'pageOrderInformation
        '
        Me.pageOrderInformation.Controls.Add(Me.amcWorkOrder1)
        Me.pageOrderInformation.HasCancelButton = True
        Me.pageOrderInformation.HasFinishButton = False
        Me.pageOrderInformation.HasNextButton = True
        Me.pageOrderInformation.HasPreviousButton = False
        Me.pageOrderInformation.HeaderCaption = "Request Information"
        Me.pageOrderInformation.Location = New System.Drawing.Point(0, 56)
        Me.pageOrderInformation.Name = "pageOrderInformation"
        Me.pageOrderInformation.PageStyle = MivaVik.PageStyle.Standard
        Me.pageOrderInformation.Size = New System.Drawing.Size(620, 235)
        Me.pageOrderInformation.SubHeaderCaption = "Define basic information about the project"
        Me.pageOrderInformation.TabIndex = 4
        Me.pageOrderInformation.Text = "New Tab Item 1"
        '
        'amcWorkOrder1
        '
        Me.amcWorkOrder1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcWorkOrder1.BackColor = System.Drawing.Color.White
        Me.amcWorkOrder1.Caption = Nothing
        Me.amcWorkOrder1.DisplayData = Nothing
        Me.amcWorkOrder1.DisplayView = Nothing
        Me.amcWorkOrder1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcWorkOrder1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcWorkOrder1.Location = New System.Drawing.Point(0, 0)
        Me.amcWorkOrder1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.amcWorkOrder1.ModelState = Nothing
        Me.amcWorkOrder1.Name = "amcWorkOrder1"
        Me.amcWorkOrder1.ShowBannerCaption = False
        Me.amcWorkOrder1.ShowCaption = True
        Me.amcWorkOrder1.ShowCardView = True
        Me.amcWorkOrder1.Size = New System.Drawing.Size(620, 235)
        Me.amcWorkOrder1.TabIndex = 1
        Me.amcWorkOrder1.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.amcWorkOrder1.WorkOrderInfo = Nothing
        '
        'pagePackageSelection
        '
        Me.pagePackageSelection.Controls.Add(Me.grdPackageSelection)
        Me.pagePackageSelection.Controls.Add(Me.searchPackageSelection)
        Me.pagePackageSelection.HasCancelButton = True
        Me.pagePackageSelection.HasFinishButton = False
        Me.pagePackageSelection.HasNextButton = True
        Me.pagePackageSelection.HasPreviousButton = True
        Me.pagePackageSelection.HeaderCaption = "Package Selection"
        Me.pagePackageSelection.Location = New System.Drawing.Point(0, 56)
        Me.pagePackageSelection.Name = "pagePackageSelection"
        Me.pagePackageSelection.PageStyle = MivaVik.PageStyle.Standard
        Me.pagePackageSelection.Size = New System.Drawing.Size(620, 235)
        Me.pagePackageSelection.SubHeaderCaption = "Determine which packages will be needed for this order"
        Me.pagePackageSelection.TabIndex = 5
        Me.pagePackageSelection.Text = "New Tab Item 2"
        '
        'grdPackageSelection
        '
        Me.grdPackageSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPackageSelection.GridDataset = Nothing
        Me.grdPackageSelection.Location = New System.Drawing.Point(0, 35)
        Me.grdPackageSelection.Name = "grdPackageSelection"
        Me.grdPackageSelection.Size = New System.Drawing.Size(620, 200)
        Me.grdPackageSelection.TabIndex = 0
        '
        'searchPackageSelection
        '
        Me.searchPackageSelection.BackColor = System.Drawing.SystemColors.Control
        Me.searchPackageSelection.BannerImage = Nothing
        Me.searchPackageSelection.BannerLabelText = Nothing
        Me.searchPackageSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchPackageSelection.InitialSearchText = "Search"
        Me.searchPackageSelection.CustomLinkText = "Next"
        Me.searchPackageSelection.CustomLinkVisible = False
        Me.searchPackageSelection.Location = New System.Drawing.Point(0, 0)
        Me.searchPackageSelection.Name = "searchPackageSelection"
        Me.searchPackageSelection.Size = New System.Drawing.Size(620, 35)
        Me.searchPackageSelection.TabIndex = 1
        Me.searchPackageSelection.TableSearchResults = Nothing
        Me.searchPackageSelection.TableToSearch = Nothing
        '
        'pagePackageDetails
        '
        Me.pagePackageDetails.Controls.Add(Me.grdPackageFields)
        Me.pagePackageDetails.Controls.Add(Me.grdPackageDetailList)
        Me.pagePackageDetails.Controls.Add(Me.pnlPackageDetail)
        Me.pagePackageDetails.HasCancelButton = True
        Me.pagePackageDetails.HasFinishButton = False
        Me.pagePackageDetails.HasNextButton = True
        Me.pagePackageDetails.HasPreviousButton = False
        Me.pagePackageDetails.HeaderCaption = "Selected Package Details"
        Me.pagePackageDetails.Location = New System.Drawing.Point(0, 56)
        Me.pagePackageDetails.Name = "pagePackageDetails"
        Me.pagePackageDetails.PageStyle = MivaVik.PageStyle.Standard
        Me.pagePackageDetails.Size = New System.Drawing.Size(620, 235)
        Me.pagePackageDetails.SubHeaderCaption = "For each package selected, please fill in any additional details needed."
        Me.pagePackageDetails.TabIndex = 6
        Me.pagePackageDetails.Text = "New Tab Item 3"
        '
        'grdPackageFields
        '
        Me.grdPackageFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPackageFields.GridDataset = Nothing
        Me.grdPackageFields.Location = New System.Drawing.Point(0, 35)
        Me.grdPackageFields.Name = "grdPackageFields"
        Me.grdPackageFields.Size = New System.Drawing.Size(620, 200)
        Me.grdPackageFields.TabIndex = 2
        '
        'grdPackageDetailList
        '
        Me.grdPackageDetailList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPackageDetailList.GridDataset = Nothing
        Me.grdPackageDetailList.Location = New System.Drawing.Point(0, 35)
        Me.grdPackageDetailList.Name = "grdPackageDetailList"
        Me.grdPackageDetailList.Size = New System.Drawing.Size(620, 200)
        Me.grdPackageDetailList.TabIndex = 1
        '
        'pnlPackageDetail
        '
        Me.pnlPackageDetail.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.pnlPackageDetail.Controls.Add(Me.cboSelectPackage)
        Me.pnlPackageDetail.Controls.Add(Me.lblSelectPackage)
        Me.pnlPackageDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPackageDetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlPackageDetail.Name = "pnlPackageDetail"
        Me.pnlPackageDetail.Size = New System.Drawing.Size(620, 35)
        Me.pnlPackageDetail.TabIndex = 3
        Me.pnlPackageDetail.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'cboSelectPackage
        '
        Me.cboSelectPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectPackage.FormattingEnabled = True
        Me.cboSelectPackage.Location = New System.Drawing.Point(131, 7)
        Me.cboSelectPackage.Name = "cboSelectPackage"
        Me.cboSelectPackage.Size = New System.Drawing.Size(220, 21)
        Me.cboSelectPackage.TabIndex = 9
        '
        'lblSelectPackage
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblSelectPackage.Appearance = Appearance1
        Me.lblSelectPackage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectPackage.Location = New System.Drawing.Point(5, 0)
        Me.lblSelectPackage.Name = "lblSelectPackage"
        Me.lblSelectPackage.Size = New System.Drawing.Size(120, 33)
        Me.lblSelectPackage.TabIndex = 8
        Me.lblSelectPackage.Text = "Select Package:"
        '
        'pageFinish
        '
        Me.pageFinish.HasCancelButton = True
        Me.pageFinish.HasFinishButton = True
        Me.pageFinish.HasNextButton = False
        Me.pageFinish.HasPreviousButton = True
        Me.pageFinish.HeaderCaption = "Package selection and configuration is complete"
        Me.pageFinish.Location = New System.Drawing.Point(0, 56)
        Me.pageFinish.Name = "pageFinish"
        Me.pageFinish.PageStyle = MivaVik.PageStyle.Standard
        Me.pageFinish.Size = New System.Drawing.Size(620, 235)
        Me.pageFinish.SubHeaderCaption = "Click the Finish button below to create the new packages for this project"
        Me.pageFinish.TabIndex = 7
        Me.pageFinish.Text = "New Tab Item 4"
        '
        'pagePackageType
        '
        Me.pagePackageType.Controls.Add(Me.grdAssignmentList)
        Me.pagePackageType.Controls.Add(Me.searchAssignmentList)
        Me.pagePackageType.Controls.Add(Me.UltraGroupBox1)
        Me.pagePackageType.HasCancelButton = True
        Me.pagePackageType.HasFinishButton = False
        Me.pagePackageType.HasNextButton = True
        Me.pagePackageType.HasPreviousButton = True
        Me.pagePackageType.HeaderCaption = "Package Action and Type"
        Me.pagePackageType.Location = New System.Drawing.Point(0, 56)
        Me.pagePackageType.Name = "pagePackageType"
        Me.pagePackageType.PageStyle = MivaVik.PageStyle.Standard
        Me.pagePackageType.Size = New System.Drawing.Size(620, 235)
        Me.pagePackageType.SubHeaderCaption = "Select the type of package and action to perform"
        Me.pagePackageType.TabIndex = 8
        Me.pagePackageType.Text = "New Tab Item 5"
        '
        'grdAssignmentList
        '
        Me.grdAssignmentList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssignmentList.GridDataset = Nothing
        Me.grdAssignmentList.Location = New System.Drawing.Point(0, 70)
        Me.grdAssignmentList.Name = "grdAssignmentList"
        Me.grdAssignmentList.Size = New System.Drawing.Size(620, 165)
        Me.grdAssignmentList.TabIndex = 4
        '
        'searchAssignmentList
        '
        Me.searchAssignmentList.BackColor = System.Drawing.SystemColors.Control
        Me.searchAssignmentList.BannerImage = Nothing
        Me.searchAssignmentList.BannerLabelText = Nothing
        Me.searchAssignmentList.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchAssignmentList.InitialSearchText = "Search"
        Me.searchAssignmentList.CustomLinkText = "Next"
        Me.searchAssignmentList.CustomLinkVisible = False
        Me.searchAssignmentList.Location = New System.Drawing.Point(0, 35)
        Me.searchAssignmentList.Name = "searchAssignmentList"
        Me.searchAssignmentList.Size = New System.Drawing.Size(620, 35)
        Me.searchAssignmentList.TabIndex = 5
        Me.searchAssignmentList.TableSearchResults = Nothing
        Me.searchAssignmentList.TableToSearch = Nothing
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.UltraGroupBox1.Controls.Add(Me.cboAction)
        Me.UltraGroupBox1.Controls.Add(Me.lblAction)
        Me.UltraGroupBox1.Controls.Add(Me.cboPackageType)
        Me.UltraGroupBox1.Controls.Add(Me.lblPackageType)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(620, 35)
        Me.UltraGroupBox1.TabIndex = 6
        Me.UltraGroupBox1.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'cboAction
        '
        Me.cboAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAction.FormattingEnabled = True
        Me.cboAction.Location = New System.Drawing.Point(449, 7)
        Me.cboAction.Name = "cboAction"
        Me.cboAction.Size = New System.Drawing.Size(159, 21)
        Me.cboAction.TabIndex = 11
        '
        'lblAction
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblAction.Appearance = Appearance4
        Me.lblAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAction.Location = New System.Drawing.Point(323, 0)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(120, 33)
        Me.lblAction.TabIndex = 10
        Me.lblAction.Text = "Action to perform:"
        '
        'cboPackageType
        '
        Me.cboPackageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackageType.FormattingEnabled = True
        Me.cboPackageType.Location = New System.Drawing.Point(131, 7)
        Me.cboPackageType.Name = "cboPackageType"
        Me.cboPackageType.Size = New System.Drawing.Size(159, 21)
        Me.cboPackageType.TabIndex = 9
        '
        'lblPackageType
        '
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblPackageType.Appearance = Appearance5
        Me.lblPackageType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackageType.Location = New System.Drawing.Point(5, 0)
        Me.lblPackageType.Name = "lblPackageType"
        Me.lblPackageType.Size = New System.Drawing.Size(120, 33)
        Me.lblPackageType.TabIndex = 8
        Me.lblPackageType.Text = "Package Type:"
        '
        'FrmCreateNewOrderByPackageWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 331)
        Me.Controls.Add(Me.WizardTemplate1)
        Me.Name = "FrmCreateNewOrderByPackageWizard"
        Me.Text = "New Order"
        Me.WizardTemplate1.ResumeLayout(False)
        Me.pageOrderInformation.ResumeLayout(False)
        Me.pagePackageSelection.ResumeLayout(False)
        Me.pagePackageDetails.ResumeLayout(False)
        CType(Me.pnlPackageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPackageDetail.ResumeLayout(False)
        Me.pagePackageType.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardTemplate1 As MivaVik.WizardTemplate
    Friend WithEvents pageOrderInformation As MivaVik.WizardPage
    Friend WithEvents amcWorkOrder1 As CAIRS.AddModifyDisplayControl
    Friend WithEvents pagePackageSelection As MivaVik.WizardPage
    Friend WithEvents grdPackageSelection As CAIRS.GridControl
    Friend WithEvents searchPackageSelection As CAIRS.GridSearchControl
    Friend WithEvents pagePackageDetails As MivaVik.WizardPage
    Friend WithEvents grdPackageDetailList As CAIRS.GridControl
    Friend WithEvents grdPackageFields As GridControl
    Friend WithEvents pageFinish As MivaVik.WizardPage
    Friend WithEvents pnlPackageDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblSelectPackage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboSelectPackage As System.Windows.Forms.ComboBox
    Friend WithEvents pagePackageType As MivaVik.WizardPage
    Friend WithEvents grdAssignmentList As GridControl
    Friend WithEvents searchAssignmentList As GridSearchControl
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboAction As System.Windows.Forms.ComboBox
    Friend WithEvents lblAction As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboPackageType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPackageType As Infragistics.Win.Misc.UltraLabel
End Class
