' Provides the menu and list window for standard set devices. MenuSettings sets up the banner, the
' icons and two custom action groups for removing Cisco phones that have been marked as deleted.
' When one of those groups is clicked, DoAction_ProcessActionGroup asks
' ShowRemoveCiscoPhoneConfirmation for the user's consent, then sends an asynchronous request
' carrying the current view, list id and search text. CreateNewEditForm opens FrmStandardSetMain
' wired to this form's callbacks. RelatedActions builds a security group whose switch-specific
' action classes depend on application settings.
Imports Unique.CAIRS
Imports CAIRS.ControlUtilities.Generic
Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.ActionBase

Public Class FrmStandardSetMenu
    Inherits CAIRSMenuTreeForm


#Region "Constructor"
    ''' <summary>
    ''' MenuSettings is Shared so it can be evaluated in the MyBase.New call, before the instance
    ''' exists.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add your custom code after this line.

    End Sub

#End Region

#Region "List Preparation"

    Public Shared Function MenuSettings() As MenuListHelper
        Dim settings As New MenuListHelper(New Unique.CAIRS.Common.Actions.StandardSetDevice)
        settings.BannerImage = My.Resources.Images.Set_Device_24
        settings.Caption = "Standard Set Device"

        ' Images are added in order, so "add" gets index 0 and "delete" gets index 1. The
        ' ImageIndex assignments below depend on that order.
        Dim imageList As New System.Windows.Forms.ImageList
        imageList.TransparentColor = System.Drawing.Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)
        imageList.Images.Add("DeviceType", My.Resources.Images.Set_Device_16)
        settings.ImageList = imageList

        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        ' The action key strings here must match the literals in DoAction_ProcessActionGroup
        ' exactly, or the click falls through to the base handler.
        settings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(
                                                                New UniqueActionSet("CiscoPhone.DELETE.RemoveDeletedCiscoPhone", p_customCaption:="Remove Deleted Cisco Phones...")))

        settings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(
                                                                New UniqueActionSet("CiscoCtiPhone.DELETE.RemoveDeletedCiscoCtiPhone", p_customCaption:="Remove Deleted Cisco CTI Phones...")))

        Return settings

    End Function

    ''' <summary>
    ''' An empty action key, and any key other than the two Cisco removal keys, is left to the base
    ''' class. Both Cisco keys use one handler, which receives the key itself and uses it to name
    ''' the controller action.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As UniqueActionSet)
        If String.IsNullOrEmpty(actionSet.ListActionKey) Then
            MyBase.DoAction_ProcessActionGroup(actionSet)
            Exit Sub
        End If

        Select Case actionSet.ListActionKey

            Case "CiscoPhone.DELETE.RemoveDeletedCiscoPhone"
                ProcessRemovePhoneAction(actionSet.ListActionKey)

            Case "CiscoCtiPhone.DELETE.RemoveDeletedCiscoCtiPhone"
                ProcessRemovePhoneAction(actionSet.ListActionKey)

            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)

        End Select
    End Sub

    Private Sub ProcessRemovePhoneAction(actionKey As String)
        If Not ShowRemoveCiscoPhoneConfirmation() Then Exit Sub


        ' Along with the action key, the request carries the last loaded view, the standard set
        ' device list id and the text currently in the grid search box.
        Dim modelState As New ModelState(actionKey)
        modelState.HashTable(Common.StateItems.CustomReport.ReportKey) = m_lastViewLoaded
        modelState.HashTable(Common.StateItems.CustomReport.ListKey) = Common.Actions.StandardSetDevice.List
        modelState.HashTable(Common.StateItems.SearchController.SearchText) = GridSearchControl1.CurrentText()

        ' Runs asynchronously, and the completion callback does nothing, so this form takes no
        ' action when the removal finishes.
        WinController.TransferControlAsync(modelState, AddressOf RemovePhoneCompleted, "Deleting removed cisco devices.")

    End Sub

    Private Sub RemovePhoneCompleted(sender As Object, modelReturn As ModelState)
    End Sub

    ''' <summary>
    ''' Returns True only when a global report exists and is loaded, and the user then confirms. If
    ''' the search text is exactly "=", the user must pick the remove-all option. For any other
    ''' search text, including empty text when the grid has rows, the user must press OK. Every
    ''' other path shows a message and returns False.
    ''' </summary>
    Private Function ShowRemoveCiscoPhoneConfirmation() As Boolean
        Dim IsGlobal As Boolean = (m_treeGlobalReport IsNot Nothing)
        Dim currentValue As String = GridSearchControl1.CurrentText()

        Dim msg As String = String.Empty
        Dim isEqual As Boolean
        If IsGlobal Then
            If Not m_treeGlobalReport.IsDataInitialized Then
                msg = "Data is not yet loaded.  Please wait, then try again."
                DisplayMessage.Show(msg, "Data Not Loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Only looking for the '=' option since that can be validated in the grid.  Searching
            ' can't be a friendly screen scrape.
            If String.IsNullOrEmpty(currentValue) Then
                ' With no search text and no rows in the grid there is nothing to act on, so the
                ' user is asked to search first or use 'Show All'.
                If m_treeGlobalReport.PrimaryBand.RowCount = 0 Then
                    msg = "Before running this process, please enter search criteria or click the 'Show All' search link."
                    DisplayMessage.Show(msg, "No search criteria specified", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            ElseIf currentValue = "=" Then
                isEqual = True
            End If

            If isEqual Then
                ' This option will remove all phones marked as deleted.
                ' Only show the 'remove all' because selectively removing them causes performance issues.
                Dim removeAllPhonesOption As String = "Remove all phones marked as deleted"
                Dim selOption As String = FrmOptionSet.ShowSelectOption(Me, {"Don't remove all phones (Cancel)", removeAllPhonesOption})
                ' Any choice other than the exact remove-all text, including the cancel option,
                ' aborts the process.
                If selOption <> removeAllPhonesOption Then Return False
                Return True
            Else
                ' Confirm that the user is ok with just processing the grid.                    
                msg &= vbNewLine & vbNewLine + "Remove Cisco Sets marked as deleted matching current search criteria?  Cisco Sets that have not been marked as deleted will not be removed by this process."
                Dim result As DialogResult = DisplayMessage.Show(msg, "Delete Sets Confirmation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

                If result = System.Windows.Forms.DialogResult.OK Then Return True
            End If
        Else
            ' Reached only when no global report is loaded. The user is told to create one before
            ' running the removal.
            If Not IsGlobal Then
                msg = "Before running this process, please create a global report showing Cisco Standard Sets that have been marked as deleted in the switch.  " & msg
                DisplayMessage.Show(msg, "No global report selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
        ' Reached on Cancel in the confirmation dialog and when there is no global report.
        Return False
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim t = columnName
        ' A grouping change is applied by reinitializing the whole form.
        InitForm()     'need to reload with the new grouping

    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The delete and callback delegates, together with DisplayOptionForForm, are handed to
        ' FrmStandardSetMain, whose GetSettings uses the display option to build its ribbon.
        Return New FrmStandardSetMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim ActionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.StandardSetDevice)

        AddSwitchSpecificRelatedActions(ActionGroup)

        Return ActionGroup
    End Function

    ''' <summary>
    ''' Each block adds its action classes only when the application settings enable that switch
    ''' type's menu. The CALTETIX check uses ShowSwitchTypeMenu, and the Unified Communications
    ''' Manager check uses ShowStandardSwitchTypeMenu. The second argument labels the group the
    ''' classes are shown under.
    ''' </summary>
    Public Shared Sub AddSwitchSpecificRelatedActions(actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
        'add actions for CALTETIX 3C
        If Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.CALTETIX_3C) Then
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXDevice, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXStation, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXStationAddress, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXStationAuthorization, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXStationLineParameter, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXAddress, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXUser, "CALTETIX 3C")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXUserAddressAssoc, "CALTETIX 3C")
        End If

        'all these actions should be available for cisco and standard cisco set devices
        If Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager) Then
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoPhone, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoDirectory, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoDeviceInformationGroup, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoProtocolSpecificInformationGroup, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoMlppAndConfidentialAccessLevelInformationGroup, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoCertificationAuthorityProxyFunctionInformationGroup, "Cisco Phone")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CiscoDoNotDisturbGroup, "Cisco Phone")
        End If

    End Sub
#End Region

#Region "Subclass - Properties"
    Public Shared ReadOnly Property RelatedMenuKey As String
        Get
            Return "StandardSetDevice"
        End Get
    End Property

#End Region

End Class
