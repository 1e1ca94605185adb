' Builds the network device menu tree. MenuSettings describes its banner, images and extra action
' groups, and the constructor passes that description to the base form. Choosing an extra group
' reaches DoAction_ProcessActionGroup: the port connection entry opens a WPF window whose position
' is restored on open and saved on close, and other groups go to the base. CreateNewEditForm
' supplies FrmNetworkDeviceMain as the edit window, and RelatedActions groups the action classes
' for security.
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase
Public Class FrmNetworkDeviceMenu
    Inherits CAIRSMenuTreeForm


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper

        Dim menuData As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.NetworkDevice)

        menuData.BannerImage = My.Resources.Images.Router_Wireless_24
        menuData.Caption = "Network Device"

        'Setup the caption images and colors
        Dim ilAll As New ImageList
        ilAll.TransparentColor = Color.Transparent
        ' Image order matters: add is index 0, delete is index 1 and the router icon is index 2.
        ' The ImageIndex assignments below and the second argument of each ActionGroup refer to
        ' these positions.
        ilAll.Images.Add("add", My.Resources.Images.Add16)
        ilAll.Images.Add("delete", My.Resources.Images.delete_16)
        ilAll.Images.Add("CellPhoneType", My.Resources.Images.Router_Wireless_16)
        menuData.ImageList = ilAll

        menuData.ActionItems.InsertBegin.ImageIndex = 0
        menuData.ActionItems.Delete.ImageIndex = 1

        ' Each of the three type lookups gets its own action set with a custom caption and banner.
        ' The matching action classes appear under Dropdown Management in RelatedActions.
        Dim NetworkDeviceType As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.NetworkDeviceType, Nothing)
        NetworkDeviceType.CustomCaption = "Manage Network Device Types"
        NetworkDeviceType.ImageForBanner = My.Resources.Images.Router_Wireless_24

        menuData.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(NetworkDeviceType, 2))


        Dim NetworkDevicePortType As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.NetworkDevicePortType, Nothing)
        NetworkDevicePortType.CustomCaption = "Manage Network Device Port Types"
        NetworkDevicePortType.ImageForBanner = My.Resources.Images.Router_Wireless_24

        menuData.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(NetworkDevicePortType, 2))

        Dim NetworkDeviceAdapterType As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.NetworkDeviceAdapterType, Nothing)
        NetworkDeviceAdapterType.CustomCaption = "Manage Network Device Adapter Types"
        NetworkDeviceAdapterType.ImageForBanner = My.Resources.Images.Router_Wireless_24

        menuData.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(NetworkDeviceAdapterType, 2))

        ' This set is built from a list key string instead of an action object.
        ' DoAction_ProcessActionGroup matches this same string, so the two must stay identical.
        Dim NetworkDevicePortConnections As New ControlUtilities.Generic.UniqueActionSet("NetworkDevicePort.LIST", Nothing, Nothing, Nothing, Nothing, "Manage Port Connections")
        menuData.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(NetworkDevicePortConnections, 2))

        Return menuData
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' The port connection key is handled here by opening the WPF window with no close callback
        ' and no cross-reference DTO.
        Select Case actionSet.ListActionKey
            Case "NetworkDevicePort.LIST"
                ShowManagePortConnections(Nothing, Nothing)
            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    ''' <summary>
    ''' A caller can use closeEvent to react to the window closing, and it may be Nothing. dtoCross
    ''' is passed straight to ShowForm.
    ''' </summary>
    Public Shared Sub ShowManagePortConnections(ByVal closeEvent As System.ComponentModel.CancelEventHandler, dtoCross As Unique.DTO.View.Connectivity.DTOBasic)
        Dim frm As New Unique.CAIRS.WPF.Areas.NetworkDevice.FrmManageNetworkConnection
        Main.PositionToMainForm(frm)

        ' The position-saving handler is attached before any caller handler, so it comes first in
        ' the Closing invocation list.
        AddHandler frm.Closing, AddressOf FrmManageNetworkConnection_Closing
        If Not closeEvent Is Nothing Then
            AddHandler frm.Closing, closeEvent
        End If

        Using frmPosition As New CAIRS.ControlUtilities.Storage.FormPosition.FormPositionManager
            ' The saved position is loaded before ShowForm, so the window opens where it was last
            ' closed.
            frmPosition.LoadFormPosition(frm)
        End Using

        frm.ShowForm(dtoCross)

    End Sub
    Private Shared Sub FrmManageNetworkConnection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim win As System.Windows.Window = TryCast(sender, System.Windows.Window)
        ' The handler detaches itself because ShowManagePortConnections attaches it again to each
        ' new window.
        RemoveHandler win.Closing, AddressOf FrmManageNetworkConnection_Closing

        Using frmPosition As New CAIRS.ControlUtilities.Storage.FormPosition.FormPositionManager
            frmPosition.SaveFormPosition(win)
        End Using
    End Sub

    Protected Overrides Sub DoViewGrouping(columnName As String)

        Dim lastColumn = columnName
        ' Grouping is handled by rebuilding the form through InitForm.
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' CallBack, the current display option and ExecuteDeleteRecord are handed to
        ' FrmNetworkDeviceMain. That form forwards them to its base along with the toolbar from
        ' its GetSettings.
        Dim form As New FrmNetworkDeviceMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
        Return form

    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup

        ' The NetworkDevice action is the root. Port actions are listed as standard actions, and
        ' the three type classes managed from the menu are listed under dropdown management.
        Dim item = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.NetworkDevice)

        item.AddActionClass(New Unique.CAIRS.Common.Actions.NetworkDevicePort, "Standard Actions")

        item.AddActionClass(New Unique.CAIRS.Common.Actions.NetworkDeviceType, "Dropdown Management")
        item.AddActionClass(New Unique.CAIRS.Common.Actions.NetworkDevicePortType, "Dropdown Management")
        item.AddActionClass(New Unique.CAIRS.Common.Actions.NetworkDeviceAdapterType, "Dropdown Management")

        Return item

    End Function

End Class
