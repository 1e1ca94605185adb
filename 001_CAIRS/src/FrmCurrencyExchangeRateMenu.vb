' Sets up a menu tree form for currency exchange rates, rooted on the billing currency action.
' GetSettings builds the banner, caption, icons and an extra group that opens exchange rate type
' management, and hands them to the base constructor. CreateNewEditForm opens the edit form wired
' back to this menu, and RelatedActions gives the action security grouping.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Menu
Imports CAIRS.ControlUtilities.Generic
Imports Unique.DTO.Table
''' <summary>
''' <exclude/>
''' </summary>
Public Class FrmCurrencyExchangeRateMenu
    Inherits CAIRSMenuTreeForm


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' GetSettings is Shared because it must run before the base constructor, when no instance
        ' state exists yet.
        MyBase.New(GetSettings(), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper(New Actions.BillingCurrency())

        settings.BannerImage = My.Resources.Images.Accounts_24
        settings.Caption = "Currency Exchange Rate"

        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Accounts_Add_16)
        imageList.Images.Add("delete", My.Resources.Images.Accounts_Delete_16)
        imageList.Images.Add("check", My.Resources.Images.Accounts_Check_16)

        settings.ImageList = imageList

        Dim settingsAction As New UniqueActionSet(New Actions.CurrencyExchangeRateType(), Nothing)
        settingsAction.CustomCaption = "Manage Exchange Rate Types"
        settingsAction.ImageForBanner = My.Resources.Images.System_Settings_24


        settings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(settingsAction, 2))

        ' Image indexes follow the order of the Add calls above: 0 is "add" and 1 is "delete", so
        ' reordering those calls swaps the icons.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Return settings
    End Function


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The callback and delete delegates let the edit form report saves and deletions back to
        ' this menu form.
        Return New FrmCurrencyExchangeRateMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Explititly define the related actions for the menu form
    ''' </summary>
    Public Overloads Shared Function RelatedActions() As IActionSecurityGroup
        Dim actions = New Actions.ActionSecurityGroup(New Actions.BillingCurrency)
        actions.AddActionClass(New Actions.CurrencyExchangeRate, "Standard Actions")
        Return actions
    End Function
End Class
