' Provides the CALTETIX Zone menu list form. MenuSettings builds the banner, caption and action
' icons that the constructor hands to the base. CreateNewEditForm opens FrmCALTETIXZoneMain, wired
' to this form's callback, display option and delete routine. RelatedActions returns a security
' group for the same CALTETIXZone action.
Option Strict On
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class FrmCALTETIXZoneMenu

    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    
    ''' <summary>
    ''' This is Shared so the constructor can call it before the base is initialised.
    ''' </summary>
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.CALTETIXZone())


        settings.BannerImage = My.Resources.Images.Devices_24
        settings.Caption = "CALTETIX Zone"


        Dim imageList As New ImageList()
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)
        settings.ImageList = imageList

        ' The indices follow the Add order, so 0 is "add" and 1 is "delete"; reordering the Add
        ' calls would swap the icons.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Return settings
    End Function
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' The Select has no cases, so any column name only reinitialises the form.
        Select Case columnName
        End Select
        InitForm()
    End Sub
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing ExecuteDeleteRecord sends deletes from the edit form through this menu form.
        Dim ed As New FrmCALTETIXZoneMain(AddressOf ME.CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
        Return ed
    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim ActionSecurityGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.CALTETIXZone)
        Return ActionSecurityGroup
    End Function


End Class
