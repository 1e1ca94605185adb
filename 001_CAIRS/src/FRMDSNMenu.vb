Imports Unique.CAIRS
Imports CAIRS.Utilities
Imports System.Windows.Forms
Imports Unique.Utilities.Menu
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports CAIRS.CAIRSMenuListForm
Imports Unique.CoreBase.ActionBase

Public Class FrmDSNMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' This is shared by all open instances and holds the actions object from the most recently
    ''' created form.
    ''' </summary>
    Private Shared m_actions As Unique.CAIRS.Common.Actions.OperatorDSN


    ''' <summary>
    ''' This Calls the Actions screen where we should setup the Actions as need it based on summary tree selection
    ''' </summary>
    ''' <param name="e">Event arguments we passed in from the explorer bar</param>
    Public Sub New(ByVal e As CAIRS.NewCAIRSMenuFormEventArgs)
        ' Settings() runs before the base constructor, so it must be Shared. It also replaces
        ' m_actions, so every new form resets the shared field.
        MyBase.new(Settings(), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Private Sub New()
        ' This passes no settings or event arguments to the base form.
        MyBase.new(Nothing, Nothing)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Private Shared Function Settings() As MenuListHelper
        m_actions = New Unique.CAIRS.Common.Actions.OperatorDSN
        Dim ListMenuSettings As New MenuListHelper(m_actions)
        ListMenuSettings.BannerImage = My.Resources.Images.dial_plan_24    'Image for banner on left hand side
        ListMenuSettings.Caption = "DSN Directory" 'Description of the record that we are Adding and Deleting.
        'Create and Defined the image list that will house our images 
        Dim imageList As New ImageList
        imageList.TransparentColor = Drawing.Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.dial_plan_16)
        imageList.Images.Add("delete", My.Resources.Images.dial_plan_16)
        imageList.Images.Add("manageDSNList", My.Resources.Images.dial_plan_16)
        imageList.Images.Add("manageCountryList", My.Resources.Images.Global_Changes_24)
        imageList.Images.Add("manageStateList", My.Resources.Images.Global_Changes_24)
        imageList.Images.Add("manageRegionList", My.Resources.Images.Global_Changes_24)
        'Set the MenuListHelper image list
        ListMenuSettings.ImageList = imageList
        ' These indexes point into the image list above, in the order the images were added: 0 is
        ' "add" and 1 is "delete".
        ListMenuSettings.ActionItems.Delete.ImageIndex = 1  'Set the delete action up with the proper image
        ListMenuSettings.ActionItems.InsertBegin.ImageIndex = 0 'Set the add action up with the proper image

        'Add 'Manage DSN List' Action
        Dim ActionSetDSN As New UniqueActionSet(m_actions)
        ActionSetDSN.ListActionKey = "OperatorDSN.LIST.Editable"
        ActionSetDSN.CustomCaption = "Edit DSN Directory List"
        ActionSetDSN.ImageForBanner = My.Resources.Images.dial_plan_24
        ' The 2 here, and the 3 to 5 below, match the positions of the images added above. Keep
        ' them in step if the image order changes.
        ListMenuSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(ActionSetDSN, 2))

        'Add "Manage Country List" Action
        Dim ActionSetCountryList As New UniqueActionSet(New Unique.CAIRS.Common.Actions.OperatorCountry)
        ActionSetCountryList.CustomCaption = "Manage Country List"
        ActionSetCountryList.ImageForBanner = My.Resources.Images.Global_Changes_24
        ListMenuSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(ActionSetCountryList, 3))

        'Add "Manage State List" Action
        Dim ActionSetStateList As New UniqueActionSet(New Unique.CAIRS.Common.Actions.OperatorState)
        ActionSetStateList.CustomCaption = "Manage State List"
        ActionSetStateList.ImageForBanner = My.Resources.Images.Global_Changes_24
        ListMenuSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(ActionSetStateList, 4))

        'Add "Manage Region List" Action
        Dim ActionSetRegionList As New UniqueActionSet(New Unique.CAIRS.Common.Actions.OperatorRegion)
        ActionSetRegionList.CustomCaption = "Manage Region List"
        ActionSetRegionList.ImageForBanner = My.Resources.Images.Global_Changes_24
        ListMenuSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(ActionSetRegionList, 5))

        'Add fields to column list on grid
        ListMenuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Common.Schema.View.OperatorDSNList.Fields.is_ic))
        ListMenuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Common.Schema.View.OperatorDSNList.Fields.Country))
        ListMenuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Common.Schema.View.OperatorDSNList.Fields.Region))
        ListMenuSettings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Common.Schema.View.OperatorDSNList.Fields.DSN_Listing))

        'Return the Added Items that will be processed
        Return ListMenuSettings
    End Function

    ''' <summary>
    ''' Provides security actions relevant to this form support
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        ' This builds its own OperatorDSN rather than using m_actions, so it works before any form
        ' has been created.
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.OperatorDSN)
    End Function

    ''' <summary>
    ''' Create our DSN List form on Add or edit of a row
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function CreateNewEditForm() As CAIRS.FrmGenericEditMain
        'Create the form based on our classes needs
        Return New FrmDSNMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Only the set whose ListActionKey matches opens the DSN list editor. The country, state and
    ''' region sets leave ListActionKey unset, so they fall through to the base handling.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet)
        ' This string must match the key assigned in Settings() exactly, or the DSN list action
        ' goes to the base handler instead.
        If (actionSet.ListActionKey = "OperatorDSN.LIST.Editable") Then
            Dim frmDSNListMain As New FrmDSNListMain(AddressOf Me.CallBack)
            frmDSNListMain.ShowForm()
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub
End Class
