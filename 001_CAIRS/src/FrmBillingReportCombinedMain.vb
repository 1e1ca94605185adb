' Provides the edit form for combined billing report setups: it builds a ribbon with report-item
' move buttons and preview tools, creates the detail form, and sends the custom tool clicks to it.
' The state of the "disable automatic preview" toggle is kept as a stored Boolean setting named by
' its tool key. That setting is read when the detail form is created and written on each click of
' the tool, and both paths copy the value to the detail form's DisablePreview. CreateDetailsForm
' must assign m_frmMyDetails before loading the setting, because the load writes to it.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.ClientFacade
Imports CAIRS.ControlUtilities
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmBillingReportCombinedMain
	Inherits CAIRS.FrmGenericEditMain

    'instance of actions
    Private Shared m_actions As BillingReportConfigurationMainCombined
    Private Shared Function GetActionClass() As BillingReportConfigurationMainCombined
		Return New BillingReportConfigurationMainCombined()
	End Function
    Private m_frmMyDetails As FrmBillingReportCombinedDetail

	Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' Settings is Shared so it can build the toolbar before the base constructor runs; the
        ' display option it stores on the tool helper is later passed to the detail form.
        MyBase.New(p_callBack, GetActionClass(), Settings(displayOption), Nothing)
		InitializeComponent()
        m_actions = GetActionClass()
	End Sub

    Private Overloads Shared Function Settings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tb As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Combined Billing Report Setup", Nothing)
        tb.FormDisplayOptions = displayOption

        With tb
            .BeginNewGroup()
            ' The custom keys given here are the values ManageCustomActions matches on, so a new
            ' button needs its own key and a matching Case.
            .AddButtonTool(CustomKeys.MoveReportUp, "Move Element Up", My.Resources.Images.Move_up_32)
            .AddButtonTool(CustomKeys.MoveReportDown, "Move Element Down", My.Resources.Images.Move_Down_32)
            .FinishNewGroup("ReportItemActions", "Report Item Actions")

            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.DisableAutomaticPreview, "Disable Automatic Preview", My.Resources.Images.Disputable_32)
            .AddButtonTool(CustomKeys.GeneratePreview, "Generate Preview", UI.Utilities.IconHelper.GetIconFromWindows("p.pdf"))
            .FinishNewGroup("Preview Actions", "Preview Actions")

        End With

        Return tb

    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmMyDetails = New FrmBillingReportCombinedDetail(m_Toolbar.SettingsToolHelper.FormDisplayOptions)
        ' Must follow the assignment above, since loading the setting also sets DisablePreview on
        ' m_frmMyDetails.
        LoadPreviewDisabledSetting()
        Return m_frmMyDetails
    End Function


    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' New records take the form's display option in DisplayOption, so a setup added here
        ' appears in the menu list that filters on that same option.
        Me.m_frmDetails(ReportConfigurationMain.Fields.DisplayOption.ToString()) = Me.FormDisplayOption
	End Sub

    Private Class CustomKeys
        Public Const MoveReportUp As String = "MoveReportUp"
        Public Const MoveReportDown As String = "MoveReportDown"
        ''' <summary>
        ''' This key also names the stored setting, so renaming it drops users' saved preference.
        ''' </summary>
        Friend Const DisableAutomaticPreview = "DisableAutomaticPreviewInCombinedReportSetup"
        Friend Const GeneratePreview = "GeneratePreview"
    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.MoveReportUp
                m_frmMyDetails.MoveReportUp()
            Case CustomKeys.MoveReportDown
                m_frmMyDetails.MoveReportDown()
            Case CustomKeys.DisableAutomaticPreview
                SavePreviewDisabledSetting()
            Case CustomKeys.GeneratePreview
                Me.m_frmMyDetails.DoPDFPreview(True)
            Case Else
                ' Any key not handled above falls through to the base form's standard actions.
                Call MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub LoadPreviewDisabledSetting()
        Dim pStateValue As Boolean
        Dim pStateTool As Infragistics.Win.UltraWinToolbars.ToolBase
        ' The default of False means that with nothing stored, automatic preview stays enabled.
        Using manager As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            pStateValue = manager.LoadSetting(CustomKeys.DisableAutomaticPreview)
        End Using
        pStateTool = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.DisableAutomaticPreview)
        ' Keeps the ribbon checkbox in step with the stored value so that the next save reads the
        ' right state.
        GetStateToolFromTool(pStateTool).Checked = pStateValue
        m_frmMyDetails.DisablePreview = pStateValue
    End Sub

    Private Sub SavePreviewDisabledSetting()
        Dim pStateTool As Infragistics.Win.UltraWinToolbars.ToolBase = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.DisableAutomaticPreview)
        ' The value saved is whatever Checked holds when the click is handled; nothing here
        ' toggles it.
        Dim pStateValue As Boolean = GetStateToolFromTool(pStateTool).Checked
        Using manager As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            manager.SaveSetting(CustomKeys.DisableAutomaticPreview, pStateValue)
        End Using
        m_frmMyDetails.DisablePreview = pStateValue
    End Sub

End Class
