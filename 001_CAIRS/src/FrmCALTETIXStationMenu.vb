' Shows CALTETIX Station records in a menu tree form. The shared MenuSettings builds the menu
' configuration handed to the base constructor: banner, caption, image list, image indexes for
' insert and delete, and a custom "Manage Realm or Domain" action group. Opening a record creates
' FrmCALTETIXStationMain and passes it this form's callback and delete routine. RelatedActions
' exposes a security group built on the same station action type.
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Base.ActionBase
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common


Public Class FrmCALTETIXStationMenu
    Inherits CAIRS.CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Shared Overloads Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim thisActions As New Actions.CALTETIXStation
        Dim tempMenuSettings = New CAIRSMenuListForm.MenuListHelper(thisActions)
        tempMenuSettings.BannerImage = My.Resources.Images.Devices_24
        tempMenuSettings.Caption = "CALTETIX Station"


        'Add Imagelist
        Dim ImgList As New ImageList
        ImgList.TransparentColor = System.Drawing.Color.Transparent
        ' The order of these Add calls fixes the image indexes: add is 0, delete is 1 and type is
        ' 2, and the assignments below depend on them.
        ImgList.Images.Add("add", My.Resources.Images.Add16)
        ImgList.Images.Add("delete", My.Resources.Images.delete_16)
        ImgList.Images.Add("type", My.Resources.Images.Connections_16)
        tempMenuSettings.ImageList = ImgList

        tempMenuSettings.ActionItems.InsertBegin.ImageIndex = 0
        tempMenuSettings.ActionItems.Delete.ImageIndex = 1

        ' Links the realm or domain actions from the station menu, with a custom caption and its
        ' own banner image.
        Dim ranLimitAction = New UniqueActionSet(New Actions.CALTETIXRealmOrDomain(), Nothing)
        ranLimitAction.CustomCaption = "Manage Realm or Domain"
        ranLimitAction.ImageForBanner = My.Resources.Images.Connections_24

        'Add realm or domain action
        tempMenuSettings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(ranLimitAction, 2))

        Return tempMenuSettings
    End Function
    ''' <summary>
    ''' Any grouping request rebuilds the form through InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim displayField = columnName
        InitForm()
    End Sub


    Protected Overrides Function CreateNewEditForm() As CAIRS.FrmGenericEditMain
        ' Passing CallBack and ExecuteDeleteRecord lets the edit form report back to this menu and
        ' delete records through it.
        Return New FrmCALTETIXStationMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' The security group is built from the same CALTETIXStation action type that drives the
        ' menu.
        Dim returnSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Actions.CALTETIXStation)

        Return returnSecurityGroup
    End Function
End Class
