' Defines the menu-list form for importing external data. Settings builds its caption, banner and
' icon list around an Import object, and the constructor passes that result straight to
' CAIRSMenuListForm. Editing opens a Frm_ImportMain, and the form reports the security actions of
' Frm_ImportMain as its own.
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.CoreBase

Public Class Frm_Import
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim myresults As New MenuListHelper(New Import)

        '******** OVERRIDE IF DIFFERENT FOR THIS FORM *************
        myresults.BannerImage = My.Resources.Images.Sync_ImportExternalData_24
        myresults.Caption = "Import External Data"
        '**********************************************************

        'Add Icons

        'MenuItemList
        Dim MenuItemList As New ImageList
        MenuItemList.TransparentColor = System.Drawing.Color.Transparent

        ' The three action keys share one icon, and the two type keys share another, so the keys
        ' differ only in the name a menu item looks up.
        MenuItemList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        MenuItemList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        MenuItemList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)

        MenuItemList.Images.Add("BuildingType", My.Resources.Images.Building_configuration_16)
        MenuItemList.Images.Add("TerminalType", My.Resources.Images.Building_configuration_16)

        myresults.ImageList = MenuItemList

        Return myresults
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passes this form's CallBack and ExecuteDeleteRecord as delegates so that the edit form
        ' can call back into this list form.
        Return New Frm_ImportMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim myResults As ActionSecurityGroup = Frm_ImportMain.RelatedActions
        Return myResults
    End Function

End Class
