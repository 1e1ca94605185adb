' Builds the Hardware menu form by giving its base form a shared settings helper that sets the
' banner, caption, icons, a "Manage Hardware Types" action group, and all-views plus simple-view
' display. Editing opens a hardware edit form that is wired back to this form's callback and
' delete handler. A shared security group pairs hardware actions with hardware type actions, and
' metadata comes from a new Hardware schema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase
Imports CAIRS.My.Resources
Imports Unique.CAIRS.Core.Business
Public Class FrmHardwareMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' GetSettings must be Shared because instance members cannot be called inside the
        ' MyBase.New argument list, so the base receives its settings before InitializeComponent
        ' runs.
        MyBase.New(GetSettings, e)
        Me.InitializeComponent()
    End Sub
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim toRet As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.Hardware())
        toRet.BannerImage = Images.CellPhone_24
        toRet.Caption = "Hardware"
        Dim imgList As New ImageList
        imgList.TransparentColor = Color.Transparent
        imgList.Images.Add("add", Images.Add16)
        imgList.Images.Add("delete", Images.delete_16)
        imgList.Images.Add("Type", Images.CellPhone_Configuration_16)
        toRet.ImageList = imgList
        ' These indexes follow the order the images were added to imgList: 0 is "add" and 1 is
        ' "delete", so reordering those Add calls would swap the icons.
        toRet.ActionItems.InsertBegin.ImageIndex = 0
        toRet.ActionItems.Delete.ImageIndex = 1
        Dim customEditTypes As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.HardwareType(), Nothing)
        customEditTypes.CustomCaption = "Manage Hardware Types"
        customEditTypes.ImageForBanner = Images.CellPhone_Configuration_24
        ' The hardware type actions are placed as a separate group on the right side of the menu.
        toRet.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(customEditTypes, CAIRSMenuListForm.MenuListHelper.MenuActions.LeftToRight.Right))
        toRet.ShowAllViews = True
        toRet.IncludeSimpleView = True

        Return toRet
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim st As String = columnName
        MyBase.DoViewGrouping(columnName)
    End Sub
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing this form's CallBack and ExecuteDeleteRecord lets the edit form report results
        ' and delete records through this menu form.
        Return New FrmHardwareMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function


    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim sg As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Hardware())
        ' Hardware type actions join the hardware security group under the "Dropdown Management"
        ' label.
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.HardwareType(), "Dropdown Management")
        Return sg
    End Function


    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.Hardware()
        End Get
    End Property
End Class
