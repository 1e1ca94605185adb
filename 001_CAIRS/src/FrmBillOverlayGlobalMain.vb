' Provides the global list screen for billing report elements. It adds ribbon buttons for changing
' the font, attaching an image and opening the PDF in an external window, plus a saved toggle that
' turns off automatic preview. GetSettings builds the ribbon and GetActionSet builds the action
' set, and both are handed to the base constructor. When the base asks for the list form,
' CreateListForm builds the detail form and restores the saved toggle straight away. Tool clicks
' go through ManageCustomActions, and each custom action forwards to the detail form, so that form
' must exist before any button is used.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.Storage
Imports CAIRS.ControlUtilities

Partial Public Class FrmBillOverlayGlobalMain
    Inherits FrmGenericListMain

    ''' <summary>
    ''' These are the tool keys that ManageCustomActions matches. DisableAutomaticPreview is also
    ''' the name the setting is stored under, so changing its text leaves any value already saved
    ''' under the old key unread.
    ''' </summary>
    Private Class CustomKeys
        Friend Const ChangeFont As String = "ChangeFont"
        Friend Const AttachImage As String = "AttachImage"
        Friend Const DisableAutomaticPreview As String = "DisableAutomaticPreviewInMailedBillReportSetup"
        Friend Const OpenPDF As String = "OpenPDF"
    End Class

    ''' <summary>
    ''' Used both as the ribbon title in GetSettings and as the action set name in GetActionSet.
    ''' </summary>
    Private Const BillingReportElementsGlobalManagement As String = "Billing Report Elements Global Management"
    Private m_FrmBillOverlayGlobalDetail As FrmBillOverlayGlobalDetail
    ''' <summary>
    ''' Shared by all instances and replaced each time GetActionSet runs, so it holds the action
    ''' section of the most recently constructed form.
    ''' </summary>
    Private Shared m_actionSection As Unique.CAIRS.Common.Actions.BillOverlay

#Region "Constructors"

    Public Sub New(p_callBack As FrmGenericEditMain.Callback)
        ' GetSettings and GetActionSet run here, before the instance exists, which is why both are
        ' Shared.
        MyBase.New(p_callBack, GetSettings, GetActionSet())
        Me.InitializeComponent()
    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)
        Me.InitializeComponent()
    End Sub

#End Region

#Region "FrmListDetail Override"

#Region "Create List Form"

    Protected Overrides Function CreateListForm(p_actionSet As UniqueActionSet) As FrmGenericListDetails
        ' The detail form must be assigned before LoadPreviewDisabledSetting runs, because that
        ' method writes DisablePreview onto it.
        m_FrmBillOverlayGlobalDetail = New FrmBillOverlayGlobalDetail(p_actionSet)
        LoadPreviewDisabledSetting()
        Return m_FrmBillOverlayGlobalDetail
    End Function

#End Region

#End Region

#Region "Shared Methods"

    Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim Settings As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(BillingReportElementsGlobalManagement, 0)
        Settings.HideDefaultDeleteAction = True
        Settings.HideDefaultSaveAndCloseAction = True
        Settings.HideDefaultSaveAndNewAction = True

        'This is where we define our specific Actions
        Settings.BeginNewGroup()
        Settings.AddButtonTool(CustomKeys.ChangeFont, "Change Font", My.Resources.Images.Attach_File_32)
        Settings.AddButtonTool(CustomKeys.AttachImage, "Attach Image", My.Resources.Images.Attach_File_32)
        Settings.FinishNewGroup("BillingReportElementActions", "Billing Report Element Actions")

        Settings.BeginNewGroup()
        ' The state button is created unchecked. LoadPreviewDisabledSetting later sets its real
        ' state from the stored value.
        Settings.AddStateButtonTool(CustomKeys.DisableAutomaticPreview, "Disable Automatic Preview", My.Resources.Images.Disputable_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, String.Empty, False)
        Settings.AddButtonTool(CustomKeys.OpenPDF, "Open PDF In External Window", My.Resources.Images.Bill_Setup_32)
        Settings.FinishNewGroup("OtherActions", "Other Actions")

        Return Settings
    End Function

    Private Shared Function GetActionSet() As UniqueActionSet
        m_actionSection = New Unique.CAIRS.Common.Actions.BillOverlay
        Dim actionSet As New UniqueActionSet(m_actionSection, BillingReportElementsGlobalManagement)
        Return actionSet
    End Function

#End Region

#Region "Private Methods"

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ChangeFont
                ChangeFont()
            Case CustomKeys.AttachImage
                AttachImage()
            Case CustomKeys.DisableAutomaticPreview
                SavePreviewDisabledSetting()
            Case CustomKeys.OpenPDF
                OpenPDF()
            Case Else
                ' Keys not listed here fall through to the base handler, so the default toolbar
                ' actions keep working.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ChangeFont()
        m_FrmBillOverlayGlobalDetail.ChangeFont()
    End Sub

    Private Sub AttachImage()
        m_FrmBillOverlayGlobalDetail.AttachImage()
    End Sub

    Private Sub OpenPDF()
        m_FrmBillOverlayGlobalDetail.PdfViewerControl1.OpenFileInExternalWindow()
    End Sub

    ''' <summary>
    ''' Reads the stored Boolean under the tool's key, then copies it into both the ribbon toggle
    ''' and the detail form so the checkbox and the preview behaviour start out in agreement. It
    ''' needs m_Toolbar to already hold the ribbon built from GetSettings.
    ''' </summary>
    Private Sub LoadPreviewDisabledSetting()
        Dim DisableAutomaticPreviewInMailedBillReport As Boolean
        Using sm As New SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            DisableAutomaticPreviewInMailedBillReport = sm.LoadSetting(CustomKeys.DisableAutomaticPreview)
        End Using

        Dim toolClass = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.DisableAutomaticPreview)
        Dim state = GetStateToolFromTool(toolClass)
        state.Checked = DisableAutomaticPreviewInMailedBillReport

        m_FrmBillOverlayGlobalDetail.DisablePreview = DisableAutomaticPreviewInMailedBillReport
    End Sub

    ''' <summary>
    ''' Runs on each click of the toggle. It takes the tool's Checked state at that moment, saves it
    ''' under the same key that LoadPreviewDisabledSetting reads, and applies it to the detail form
    ''' at once, so the change holds both now and in later sessions.
    ''' </summary>
    Private Sub SavePreviewDisabledSetting()
        Dim toolClass = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.DisableAutomaticPreview)
        Dim isChecked As Boolean = GetStateToolFromTool(toolClass).Checked

        Using sm As New SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            sm.SaveSetting(CustomKeys.DisableAutomaticPreview, isChecked)
        End Using

        m_FrmBillOverlayGlobalDetail.DisablePreview = isChecked
    End Sub

#End Region

End Class
