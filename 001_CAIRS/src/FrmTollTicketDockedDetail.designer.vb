<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTollTicketDockedDetail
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
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("a979f76e-4d4a-446a-8bf5-ae1aa030f035"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a26b9f42-1f76-4a6a-ad65-544e4d817fbd"), New System.Guid("65ba09de-c6e0-4a81-ab84-0112974e2b21"), 0, New System.Guid("a979f76e-4d4a-446a-8bf5-ae1aa030f035"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("68acdcca-1c0a-4ce3-9cd3-9824e952e2bd"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3b1cabde-5eef-477a-8879-2b41d71fe578"), New System.Guid("dc0e636f-361d-481d-a35e-fde9caba8163"), -1, New System.Guid("68acdcca-1c0a-4ce3-9cd3-9824e952e2bd"), 1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dfb81965-813c-478c-ae2f-e98dea38e452"), New System.Guid("154eea68-3629-4e88-8e2d-b3b5b05e1940"), 0, New System.Guid("68acdcca-1c0a-4ce3-9cd3-9824e952e2bd"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("4523b8e2-6dfb-405c-94c0-c1189ad75857"))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("df791dd1-53d9-4946-b17d-f6b89248b9de"), New System.Guid("cceed90f-df48-464d-8f71-76b0520a582f"), 0, New System.Guid("4523b8e2-6dfb-405c-94c0-c1189ad75857"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("44434ea3-3847-47cd-b6fc-797402836df8"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("4523b8e2-6dfb-405c-94c0-c1189ad75857"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("df8c286d-24c6-447a-82be-07e576f9803f"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("44434ea3-3847-47cd-b6fc-797402836df8"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("16f51ae8-6f4b-44ac-8bfa-6859bddbf665"), New System.Guid("e7b3be90-3ef6-48ac-9bd1-990d18b95e83"), -1, New System.Guid("df8c286d-24c6-447a-82be-07e576f9803f"), -1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("221d020a-be0c-4393-b797-f31259cf3ab0"), New System.Guid("b8d659aa-afc2-4b50-99ac-7c18dc87a442"), -1, New System.Guid("df8c286d-24c6-447a-82be-07e576f9803f"), -1)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("275ce645-5cc7-4e91-9150-7ca8794d1f69"), New System.Guid("4cc957e2-d4ed-42fb-81a4-a8d3c0ea0b65"), -1, New System.Guid("df8c286d-24c6-447a-82be-07e576f9803f"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("acfc840b-0574-46d6-a368-0210b80c8256"))
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d521c47e-3a5e-4a45-b8b8-ee6fb71279d4"), New System.Guid("5c7f9827-42d7-4961-82b4-bb193453cc37"), 0, New System.Guid("acfc840b-0574-46d6-a368-0210b80c8256"), -1)
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e7b3be90-3ef6-48ac-9bd1-990d18b95e83"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b8d659aa-afc2-4b50-99ac-7c18dc87a442"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("4cc957e2-d4ed-42fb-81a4-a8d3c0ea0b65"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("154eea68-3629-4e88-8e2d-b3b5b05e1940"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("cceed90f-df48-464d-8f71-76b0520a582f"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5c7f9827-42d7-4961-82b4-bb193453cc37"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("dc0e636f-361d-481d-a35e-fde9caba8163"))
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("65ba09de-c6e0-4a81-ab84-0112974e2b21"))
        Me.ctlTTControlNumber = New CAIRS.ctlTollTicketControlNumber
        Me.grpAvailableParticipants = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdAvailableParticipants = New CAIRS.GridControl
        Me.srchAvailableParticipants = New CAIRS.GridSearchControl
        Me.grpAssignedParticipants = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdAssignedParticipants = New CAIRS.GridControl
        Me.srchAssignedParticipants = New CAIRS.GridSearchControl
        Me.txtComments = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.grpInstructions = New Infragistics.Win.Misc.UltraGroupBox
        Me.lblInstructions = New Infragistics.Win.Misc.UltraLabel
        Me.amcSingleDetail = New CAIRS.AddModifyDisplayControl
        Me.amcConferenceDetail = New CAIRS.AddModifyDisplayControl
        Me.amcTollTicketHeader = New CAIRS.AddModifyDisplayControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmTollTicketDockedDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea13 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpAvailableParticipants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAvailableParticipants.SuspendLayout()
        CType(Me.grpAssignedParticipants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAssignedParticipants.SuspendLayout()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInstructions.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlTTControlNumber
        '
        Me.ctlTTControlNumber.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlTTControlNumber.Location = New System.Drawing.Point(0, 19)
        Me.ctlTTControlNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ctlTTControlNumber.Name = "ctlTTControlNumber"
        Me.ctlTTControlNumber.Size = New System.Drawing.Size(1127, 38)
        Me.ctlTTControlNumber.TabIndex = 30
        '
        'grpAvailableParticipants
        '
        Me.grpAvailableParticipants.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Boxed
        Me.grpAvailableParticipants.Controls.Add(Me.grdAvailableParticipants)
        Me.grpAvailableParticipants.Controls.Add(Me.srchAvailableParticipants)
        Me.grpAvailableParticipants.Location = New System.Drawing.Point(0, 19)
        Me.grpAvailableParticipants.Name = "grpAvailableParticipants"
        Me.grpAvailableParticipants.Size = New System.Drawing.Size(284, 500)
        Me.grpAvailableParticipants.TabIndex = 32
        Me.grpAvailableParticipants.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdAvailableParticipants
        '
        Me.grdAvailableParticipants.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailableParticipants.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAvailableParticipants.Location = New System.Drawing.Point(2, 39)
        Me.grdAvailableParticipants.Name = "grdAvailableParticipants"
        Me.grdAvailableParticipants.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAvailableParticipants.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAvailableParticipants.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailableParticipants.Size = New System.Drawing.Size(280, 459)
        Me.grdAvailableParticipants.TabIndex = 1
        '
        'srchAvailableParticipants
        '
        Me.srchAvailableParticipants.BackColor = System.Drawing.SystemColors.Control
        Me.srchAvailableParticipants.BannerImage = Nothing
        Me.srchAvailableParticipants.BannerLabelText = ""
        Me.srchAvailableParticipants.CustomLinkText = "Next"
        Me.srchAvailableParticipants.CustomLinkVisible = False
        Me.srchAvailableParticipants.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAvailableParticipants.InitialSearchText = ""
        Me.srchAvailableParticipants.Location = New System.Drawing.Point(2, 3)
        Me.srchAvailableParticipants.Name = "srchAvailableParticipants"
        Me.srchAvailableParticipants.Size = New System.Drawing.Size(280, 36)
        Me.srchAvailableParticipants.TabIndex = 0
        '
        'grpAssignedParticipants
        '
        Me.grpAssignedParticipants.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Boxed
        Me.grpAssignedParticipants.Controls.Add(Me.grdAssignedParticipants)
        Me.grpAssignedParticipants.Controls.Add(Me.srchAssignedParticipants)
        Me.grpAssignedParticipants.Location = New System.Drawing.Point(0, 19)
        Me.grpAssignedParticipants.Name = "grpAssignedParticipants"
        Me.grpAssignedParticipants.Size = New System.Drawing.Size(534, 500)
        Me.grpAssignedParticipants.TabIndex = 31
        Me.grpAssignedParticipants.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdAssignedParticipants
        '
        Me.grdAssignedParticipants.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdAssignedParticipants.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssignedParticipants.Location = New System.Drawing.Point(2, 39)
        Me.grdAssignedParticipants.Name = "grdAssignedParticipants"
        Me.grdAssignedParticipants.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAssignedParticipants.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAssignedParticipants.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssignedParticipants.Size = New System.Drawing.Size(530, 459)
        Me.grdAssignedParticipants.TabIndex = 1
        '
        'srchAssignedParticipants
        '
        Me.srchAssignedParticipants.BackColor = System.Drawing.SystemColors.Control
        Me.srchAssignedParticipants.BannerImage = Nothing
        Me.srchAssignedParticipants.BannerLabelText = ""
        Me.srchAssignedParticipants.CustomLinkText = "Next"
        Me.srchAssignedParticipants.CustomLinkVisible = False
        Me.srchAssignedParticipants.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAssignedParticipants.InitialSearchText = ""
        Me.srchAssignedParticipants.Location = New System.Drawing.Point(2, 3)
        Me.srchAssignedParticipants.Name = "srchAssignedParticipants"
        Me.srchAssignedParticipants.Size = New System.Drawing.Size(530, 36)
        Me.srchAssignedParticipants.TabIndex = 0
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(0, 19)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(299, 81)
        Me.txtComments.TabIndex = 35
        '
        'grpInstructions
        '
        Me.grpInstructions.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Boxed
        Me.grpInstructions.Controls.Add(Me.lblInstructions)
        Me.grpInstructions.Location = New System.Drawing.Point(0, 19)
        Me.grpInstructions.Name = "grpInstructions"
        Me.grpInstructions.Size = New System.Drawing.Size(299, 154)
        Me.grpInstructions.TabIndex = 34
        Me.grpInstructions.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lblInstructions
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.FontData.SizeInPoints = 12.0!
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblInstructions.Appearance = Appearance1
        Me.lblInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstructions.Location = New System.Drawing.Point(2, 3)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(295, 149)
        Me.lblInstructions.TabIndex = 33
        Me.lblInstructions.Text = "Please enter and validate a control number, then select a Single or Conference Ca" & _
            "ll Toll Ticket Type from the ribbon above."
        '
        'amcSingleDetail
        '
        Me.amcSingleDetail.BackColor = System.Drawing.Color.White
        Me.amcSingleDetail.BannerImage = Nothing
        Me.amcSingleDetail.BannerLabelText = Nothing
        Me.amcSingleDetail.BannerVisible = False
        Me.amcSingleDetail.Caption = Nothing
        Me.amcSingleDetail.DefaultCustomDisplayDataset = Nothing
        Me.amcSingleDetail.DontRetrieveDropDown = Nothing
        Me.amcSingleDetail.IsValidateParticularFields = False
        Me.amcSingleDetail.Location = New System.Drawing.Point(0, 19)
        Me.amcSingleDetail.LstLimitFieldVisibility = Nothing
        Me.amcSingleDetail.ModelState = Nothing
        Me.amcSingleDetail.Name = "amcSingleDetail"
        Me.amcSingleDetail.ShowBannerCaption = False
        Me.amcSingleDetail.ShowCaption = False
        Me.amcSingleDetail.ShowCardView = True
        Me.amcSingleDetail.ShowImageSelectorOnByteField = True
        Me.amcSingleDetail.Size = New System.Drawing.Size(312, 560)
        Me.amcSingleDetail.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSingleDetail.TabIndex = 36
        '
        'amcConferenceDetail
        '
        Me.amcConferenceDetail.BackColor = System.Drawing.Color.White
        Me.amcConferenceDetail.BannerImage = Nothing
        Me.amcConferenceDetail.BannerLabelText = Nothing
        Me.amcConferenceDetail.BannerVisible = False
        Me.amcConferenceDetail.Caption = Nothing
        Me.amcConferenceDetail.DefaultCustomDisplayDataset = Nothing
        Me.amcConferenceDetail.DontRetrieveDropDown = Nothing
        Me.amcConferenceDetail.IsValidateParticularFields = False
        Me.amcConferenceDetail.Location = New System.Drawing.Point(0, 19)
        Me.amcConferenceDetail.LstLimitFieldVisibility = Nothing
        Me.amcConferenceDetail.ModelState = Nothing
        Me.amcConferenceDetail.Name = "amcConferenceDetail"
        Me.amcConferenceDetail.ShowBannerCaption = False
        Me.amcConferenceDetail.ShowCaption = False
        Me.amcConferenceDetail.ShowCardView = True
        Me.amcConferenceDetail.ShowImageSelectorOnByteField = True
        Me.amcConferenceDetail.Size = New System.Drawing.Size(498, 190)
        Me.amcConferenceDetail.SuspendDisplayCustomizationChangeSaving = False
        Me.amcConferenceDetail.TabIndex = 37
        '
        'amcTollTicketHeader
        '
        Me.amcTollTicketHeader.BackColor = System.Drawing.Color.White
        Me.amcTollTicketHeader.BannerImage = Nothing
        Me.amcTollTicketHeader.BannerLabelText = Nothing
        Me.amcTollTicketHeader.BannerVisible = False
        Me.amcTollTicketHeader.Caption = Nothing
        Me.amcTollTicketHeader.DefaultCustomDisplayDataset = Nothing
        Me.amcTollTicketHeader.DontRetrieveDropDown = Nothing
        Me.amcTollTicketHeader.IsValidateParticularFields = False
        Me.amcTollTicketHeader.Location = New System.Drawing.Point(0, 19)
        Me.amcTollTicketHeader.LstLimitFieldVisibility = Nothing
        Me.amcTollTicketHeader.ModelState = Nothing
        Me.amcTollTicketHeader.Name = "amcTollTicketHeader"
        Me.amcTollTicketHeader.ShowBannerCaption = False
        Me.amcTollTicketHeader.ShowCaption = False
        Me.amcTollTicketHeader.ShowCardView = True
        Me.amcTollTicketHeader.ShowImageSelectorOnByteField = True
        Me.amcTollTicketHeader.Size = New System.Drawing.Size(299, 192)
        Me.amcTollTicketHeader.SuspendDisplayCustomizationChangeSaving = False
        Me.amcTollTicketHeader.TabIndex = 21
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("68acdcca-1c0a-4ce3-9cd3-9824e952e2bd")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1514, 145)
        DockableControlPane2.Control = Me.ctlTTControlNumber
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(75, 204, 486, 38)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Toll Ticket Control Number"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane1.Size = New System.Drawing.Size(1127, 57)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane2.DockedBefore = New System.Guid("4523b8e2-6dfb-405c-94c0-c1189ad75857")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2079, 406)
        DockableControlPane3.Control = Me.grpAvailableParticipants
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(144, 158, 377, 130)
        DockableControlPane3.Size = New System.Drawing.Size(68, 100)
        DockableControlPane3.Text = "Available Participants"
        DockableControlPane4.Control = Me.grpAssignedParticipants
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(122, 249, 377, 130)
        DockableControlPane4.Size = New System.Drawing.Size(130, 100)
        DockableControlPane4.Text = "Assigned Participants"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(823, 519)
        DockAreaPane3.DockedBefore = New System.Guid("acfc840b-0574-46d6-a368-0210b80c8256")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1592, 497)
        DockableControlPane5.Control = Me.txtComments
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(393, 53, 232, 71)
        DockableControlPane5.Size = New System.Drawing.Size(100, 65)
        DockableControlPane5.Text = "Comments"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane6.Control = Me.grpInstructions
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(146, 293, 495, 85)
        DockableControlPane6.Size = New System.Drawing.Size(100, 129)
        DockableControlPane6.Text = "Instructions"
        DockableControlPane7.Control = Me.amcSingleDetail
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(180, 136, 304, 175)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Single Toll Ticket"
        DockableControlPane8.Control = Me.amcConferenceDetail
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(412, 255, 304, 175)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Conference Call Toll Ticket"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6, DockableControlPane7, DockableControlPane8})
        DockableGroupPane2.Size = New System.Drawing.Size(100, 129)
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane2})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 129)
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5, DockableGroupPane1})
        DockAreaPane3.SelectedTabIndex = 1
        DockAreaPane3.Size = New System.Drawing.Size(299, 303)
        DockAreaPane4.DockedBefore = New System.Guid("e7b3be90-3ef6-48ac-9bd1-990d18b95e83")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1544, 156)
        DockableControlPane9.Control = Me.amcTollTicketHeader
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(12, 12, 304, 175)
        DockableControlPane9.Size = New System.Drawing.Size(100, 100)
        DockableControlPane9.Text = "Toll Ticket Header"
        DockAreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane9})
        DockAreaPane4.Size = New System.Drawing.Size(299, 211)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(664, 100)
        DockAreaPane5.DockedBefore = New System.Guid("b8d659aa-afc2-4b50-99ac-7c18dc87a442")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1516, 522)
        DockAreaPane5.Size = New System.Drawing.Size(426, 138)
        DockAreaPane6.DockedBefore = New System.Guid("4cc957e2-d4ed-42fb-81a4-a8d3c0ea0b65")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1458, 571)
        DockAreaPane6.Size = New System.Drawing.Size(294, 100)
        DockAreaPane7.DockedBefore = New System.Guid("154eea68-3629-4e88-8e2d-b3b5b05e1940")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1495, 596)
        DockAreaPane7.Size = New System.Drawing.Size(300, 100)
        DockAreaPane8.DockedBefore = New System.Guid("cceed90f-df48-464d-8f71-76b0520a582f")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2079, 406)
        DockAreaPane8.Size = New System.Drawing.Size(376, 100)
        DockAreaPane9.DockedBefore = New System.Guid("5c7f9827-42d7-4961-82b4-bb193453cc37")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(1592, 497)
        DockAreaPane9.Size = New System.Drawing.Size(131, 100)
        DockAreaPane10.DockedBefore = New System.Guid("dc0e636f-361d-481d-a35e-fde9caba8163")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(1544, 156)
        DockAreaPane10.Size = New System.Drawing.Size(200, 100)
        DockAreaPane11.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane11.DockedBefore = New System.Guid("65ba09de-c6e0-4a81-ab84-0112974e2b21")
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(2034, 448)
        DockAreaPane11.Size = New System.Drawing.Size(378, 173)
        DockAreaPane12.FloatingLocation = New System.Drawing.Point(1514, 145)
        DockAreaPane12.Size = New System.Drawing.Size(522, 57)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11, DockAreaPane12})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TransparentFullContent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SimpleLayout
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VS2008Wide
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.BeaconApplication
        '
        '_FrmTollTicketDockedDetailUnpinnedTabAreaLeft
        '
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Name = "_FrmTollTicketDockedDetailUnpinnedTabAreaLeft"
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 581)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_FrmTollTicketDockedDetailUnpinnedTabAreaRight
        '
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(1127, 0)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Name = "_FrmTollTicketDockedDetailUnpinnedTabAreaRight"
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 581)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight.TabIndex = 1
        '
        '_FrmTollTicketDockedDetailUnpinnedTabAreaTop
        '
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Name = "_FrmTollTicketDockedDetailUnpinnedTabAreaTop"
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(1127, 0)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop.TabIndex = 2
        '
        '_FrmTollTicketDockedDetailUnpinnedTabAreaBottom
        '
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 581)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Name = "_FrmTollTicketDockedDetailUnpinnedTabAreaBottom"
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1127, 0)
        Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_FrmTollTicketDockedDetailAutoHideControl
        '
        Me._FrmTollTicketDockedDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmTollTicketDockedDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmTollTicketDockedDetailAutoHideControl.Name = "_FrmTollTicketDockedDetailAutoHideControl"
        Me._FrmTollTicketDockedDetailAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmTollTicketDockedDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmTollTicketDockedDetailAutoHideControl.TabIndex = 4
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1127, 62)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.ctlTTControlNumber)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1127, 57)
        Me.DockableWindow1.TabIndex = 21
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpAvailableParticipants)
        Me.DockableWindow2.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(281, 519)
        Me.DockableWindow2.TabIndex = 22
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(299, 62)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(828, 519)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpAssignedParticipants)
        Me.DockableWindow3.Location = New System.Drawing.Point(291, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(537, 519)
        Me.DockableWindow3.TabIndex = 23
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.txtComments)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(299, 100)
        Me.DockableWindow4.TabIndex = 24
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpInstructions)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 110)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(299, 175)
        Me.DockableWindow5.TabIndex = 25
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.amcSingleDetail)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(312, 581)
        Me.DockableWindow6.TabIndex = 26
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 273)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(299, 308)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.amcConferenceDetail)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(498, 211)
        Me.DockableWindow8.TabIndex = 27
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 62)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(299, 211)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.amcTollTicketHeader)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(299, 211)
        Me.DockableWindow7.TabIndex = 28
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(426, 138)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(294, 100)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(300, 100)
        Me.WindowDockingArea10.TabIndex = 22
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(0, 273)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(376, 100)
        Me.WindowDockingArea11.TabIndex = 23
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea12.Location = New System.Drawing.Point(498, 0)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.UltraDockManager1
        Me.WindowDockingArea12.Size = New System.Drawing.Size(131, 100)
        Me.WindowDockingArea12.TabIndex = 24
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(200, 100)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea13
        '
        Me.WindowDockingArea13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea13.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea13.Name = "WindowDockingArea13"
        Me.WindowDockingArea13.Owner = Me.UltraDockManager1
        Me.WindowDockingArea13.Size = New System.Drawing.Size(378, 173)
        Me.WindowDockingArea13.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(522, 57)
        Me.WindowDockingArea9.TabIndex = 21
        '
        'FrmTollTicketDockedDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1127, 604)
        Me.Controls.Add(Me._FrmTollTicketDockedDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmTollTicketDockedDetail"
        Me.Text = "FrmTollTicketDockedDetail"
        Me.Controls.SetChildIndex(Me._FrmTollTicketDockedDetailUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmTollTicketDockedDetailUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmTollTicketDockedDetailUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmTollTicketDockedDetailUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me._FrmTollTicketDockedDetailAutoHideControl, 0)
        CType(Me.grpAvailableParticipants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAvailableParticipants.ResumeLayout(False)
        CType(Me.grpAssignedParticipants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAssignedParticipants.ResumeLayout(False)
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInstructions.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow4.PerformLayout()
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmTollTicketDockedDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmTollTicketDockedDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmTollTicketDockedDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmTollTicketDockedDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmTollTicketDockedDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcTollTicketHeader As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpAvailableParticipants As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAvailableParticipants As CAIRS.GridControl
    Friend WithEvents srchAvailableParticipants As CAIRS.GridSearchControl
    Friend WithEvents grpAssignedParticipants As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAssignedParticipants As CAIRS.GridControl
    Friend WithEvents srchAssignedParticipants As CAIRS.GridSearchControl
    Friend WithEvents ctlTTControlNumber As CAIRS.ctlTollTicketControlNumber
    Friend WithEvents grpInstructions As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblInstructions As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtComments As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents amcSingleDetail As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcConferenceDetail As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea13 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
