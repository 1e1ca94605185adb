' Builds the "My Settings" menu-list form on top of CAIRSMenuListForm. The shared Settings
' function supplies the base class with its banner, caption, a one-image list and the
' "UserSettings.*" action names for listing, selecting, updating, inserting and beginning an
' insert. RelatedActions wraps a UserSettings instance in an ActionSecurityGroup, and
' NewRecordManager hands back a plain CAIRSMenuActionHelper.
Imports Unique.Utilities.Menu
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions

Public Class FrmMySettings
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared because arguments to MyBase.New run before the instance exists and so
        ' cannot use instance members.
        MyBase.New(Settings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim tmp As New MenuListHelper
        tmp.BannerImage = My.Resources.Images.Work_Flow_24

        tmp.Caption = "My Settings"

        Dim listImageList As New ImageList()
        listImageList.TransparentColor = Color.Transparent
        ' The image is stored under the key "select" so list items can refer to it by that name.
        listImageList.Images.Add("select", My.Resources.Images.Work_Flow_16)

        tmp.ImageList = listImageList

        tmp.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("UserSettings.LIST", -1, Nothing)
        tmp.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("UserSettings.SELECT", 0, Nothing)

        tmp.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("UserSettings.UPDATE", -1, Nothing)
        tmp.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("UserSettings.INSERT", -1, Nothing)
        tmp.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("UserSettings.INSERT.BEGIN", -1, Nothing)

        tmp.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("UserSettings.SELECT", 0, Nothing)

        Return tmp
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim securityGroup As ActionSecurityGroup = New ActionSecurityGroup(New UserSettings())


        Return securityGroup
    End Function

    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper()
    End Function

End Class
