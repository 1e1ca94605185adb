' Sets up and backs a menu list form for feature key maps. Settings builds the caption, banner,
' image list and action names, and the constructor hands them to the base form. CreateNewEditForm
' opens an FrmFKM editor using the same action names. Deletes from the list and from the editor
' both reach DeleteFunction, which returns False.
Imports System.Windows.Forms
Imports Unique.CAIRS.Common

Public Class FrmFKMList

    Sub New(e As CAIRS.NewCAIRSMenuFormEventArgs)
        ' Settings is Shared so it can run inside the MyBase.New call, before the instance exists;
        ' the base form gets the list configuration together with the menu event arguments.
        MyBase.New(Settings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Shared Function Settings() As MenuListHelper
        Dim listSettings As New CAIRSMenuListForm.MenuListHelper

        listSettings.Caption = "Feature Key Maps"
        listSettings.BannerImage = My.Resources.Images.Feature_Key_Map_Modify_16

        Dim ImgList As New System.Windows.Forms.ImageList
        ImgList.TransparentColor = Color.Transparent
        ImgList.Images.Add("add", My.Resources.Images.Feature_Key_Map_Modify_16)
        ImgList.Images.Add("select", My.Resources.Images.Feature_Key_Map_Modify_16)

        listSettings.ImageList = ImgList

        listSettings.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.DELETE", -1, Nothing)
        listSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.LIST", -1, Nothing)
        listSettings.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.INSERT", 0, Nothing)
        listSettings.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.INSERT.BEGIN", 0, Nothing)
        listSettings.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.SELECT", 0, Nothing)
        listSettings.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMap.UPDATE", 0, Nothing)
        Return listSettings
    End Function

    Protected Overrides Sub CreateNewRecord()

    End Sub

    Protected Overrides Function ExecuteDeleteRecord(recordGuid As Guid, ownerForm As Form, Optional showWarning As Boolean = True) As Boolean

        ' DeleteFunction is also the delete delegate given to the editor, so deletes from the list
        ' and from the editor share one result.
        Return DeleteFunction(recordGuid, ownerForm, showWarning)
    End Function

    Private Function DeleteFunction(recordGuid As Guid, owner As Form, showWarning As Boolean) As Boolean
        Return False
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The four action strings passed here match those set in Settings, so the editor and the
        ' list use the same actions.
        Return (New FrmFKM(New FrmGenericEditMain.Callback(AddressOf CallBack),
                        CAIRSMenuForm.CommonFormDisplayOptions.ShowAll,
                        "FeatureKeyMap.INSERT.BEGIN", "FeatureKeyMap.INSERT", "FeatureKeyMap.SELECT", "FeatureKeyMap.UPDATE", New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf DeleteFunction), Nothing))

    End Function


End Class
