' Provides the menu tree form for public organizations. Settings builds the list settings around a
' PublicOrganization record, with banner, caption, add/delete icons and an extra "By Account"
' view. When that view is chosen, DoViewGrouping loads the list
' "PublicOrganization.LIST.ByAccount" instead of running the base grouping. Other view names go to
' the base class. New records open FrmPublicOrganizationMain, and RelatedActions registers only
' the PublicOrganization action group.
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.CoreBase

Public Class FrmPublicOrganizationMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' The same text is both the view name added to ViewList and the value DoViewGrouping checks
    ''' for, so the two must stay equal.
    ''' </summary>
    Const mc_ViewByAccount = "By Account"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        InitializeComponent()

    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim ap As New PublicOrganization
			
        Dim menuSettings As New CAIRSMenuListForm.MenuListHelper(ap)
        menuSettings.BannerImage = My.Resources.Images.org_24
        menuSettings.Caption = "Public Organization"

        Dim imageList As New ImageList
        imageList.TransparentColor = System.Drawing.Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Org__Add_16)
        imageList.Images.Add("delete", My.Resources.Images.Org__Delete_16)
		
        menuSettings.ImageList = imageList
        ' The indexes follow the order of the Images.Add calls above: 0 is the add icon and 1 is
        ' the delete icon.
        menuSettings.ActionItems.InsertBegin.ImageIndex = 0 'Add
        menuSettings.ActionItems.Delete.ImageIndex = 1 'Delete

        menuSettings.ViewList.Add(mc_ViewByAccount)
        menuSettings.ShowAllViews = True


        Return menuSettings


    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)

        If columnName = mc_ViewByAccount Then
            InitForm("PublicOrganization.LIST.ByAccount")
            ' Returning here keeps the base grouping from also running for the account view.
            Return
        End If

        MyBase.DoViewGrouping(columnName)
    End Sub
	
	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		Return New FrmPublicOrganizationMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
		
	End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup

        Dim result As New ActionSecurityGroup(New PublicOrganization)
        ' No detail action classes are added, so the group holds only the PublicOrganization
        ' actions.
        Return result

    End Function


End Class
