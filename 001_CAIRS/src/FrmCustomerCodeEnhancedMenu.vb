' Runs the customer code menu window. It configures the list's banner, image list, a custom
' Customer Code Notice Management action group and three extra views. It maps each chosen view to
' its named list action and opens the customer code edit form for add or edit. It also opens the
' notice management form when that group is picked. The shared MenuSettings, RelatedActions and
' RelatedMenuKey members describe this menu without needing an instance.
Imports Unique.Framework.MultiTabMenu
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.Root

Public Class FrmCustomerCodeEnhancedMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' This caption is the marker DoAction_ProcessActionGroup uses to recognise the notice group.
    ''' It is also the caption RelatedActions gives the notice action class, so changing it changes
    ''' both.
    ''' </summary>
    Private Const mc_CustomerCodeNoticeManagement As String = "Customer Code Notice Management"

    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim ml As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.BillingCustomerCode())
        ml.BannerImage = My.Resources.Images.Billing_24
        ml.Caption = "Customer Code"

        ' Image indices follow insertion order: add is 0, delete is 1 and the email image is 2.
        ' The ImageIndex values below and the 2 passed with the notice group line up with those
        ' positions.
        Dim defaultImageList As New ImageList()
        defaultImageList.TransparentColor = System.Drawing.Color.Transparent
        defaultImageList.Images.Add("add", My.Resources.Images.Add16)
        defaultImageList.Images.Add("delete", My.Resources.Images.delete_16)
        defaultImageList.Images.Add("Email management", My.Resources.Images.Email_Setting_24)

        ml.ImageList = defaultImageList
        ml.ActionItems.InsertBegin.ImageIndex = 0
        ml.ActionItems.Delete.ImageIndex = 1

        Dim emailManagement As UniqueActionSet = New UniqueActionSet("CustomerCodeNoticeMain.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)
        emailManagement.CustomCaption = mc_CustomerCodeNoticeManagement
        emailManagement.ImageForBanner = My.Resources.Images.Email_Setting_24
        ml.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(emailManagement, 2))

        ml.ShowAllViews = True

        '' adds views
        ml.ViewList.Add(ViewKey.ActiveAccountsOrg)
        ml.ViewList.Add(ViewKey.AccountFunding)
        ml.ViewList.Add(ViewKey.AccountHistory)

        Return ml
    End Function

    ''' <summary>
    ''' Each key added to ViewList selects its own named list action. Any other column falls back to
    ''' the default list through InitForm().
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName

            Case ViewKey.ActiveAccountsOrg
                Me.InitForm("BillingCustomerCode.LIST.AccountOrgEnhanced")

            Case ViewKey.AccountHistory
                Me.InitForm("BillingCustomerCode.LIST.AccountHistoryEnhanced")

            Case ViewKey.AccountFunding
                Me.InitForm("BillingCustomerCode.LIST.ListAccountFundingInfoEnhanced")

            Case Else
                Me.InitForm()
        End Select
    End Sub

    'Return a new instance for the candidate form on choice (Add or Edit) given the necessary delegates
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCustomerCodeEnhancedMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' The notice group is recognised by its caption, not by its action. If ShowForm returns False,
    ''' the unused form is disposed at once.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        If (actionSet.CustomCaption = mc_CustomerCodeNoticeManagement) Then
            Dim customerCodeNoticeForm As FrmCustomerCodeNoticeManagementMain = New FrmCustomerCodeNoticeManagementMain()
            If (customerCodeNoticeForm.ShowForm() = False) Then
                customerCodeNoticeForm.Dispose()
                customerCodeNoticeForm = Nothing
            End If
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub

    ''' <summary>
    ''' Groups the related-number and notice actions under BillingCustomerCode for security
    ''' purposes. The notice entry reuses the same caption constant as the menu group.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim asg As Unique.CAIRS.Common.Actions.ActionSecurityGroup
        asg = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillingCustomerCode())
        asg.AddActionClass(New Unique.CAIRS.Common.Actions.CustomerCodeRelatedNumber(), "Related Number")

        asg.AddActionClass(New Unique.CAIRS.Common.Actions.CustomerCodeNoticeMain(), mc_CustomerCodeNoticeManagement)

        Return asg
    End Function

    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            Return "CustomerCodesKey"
        End Get
    End Property

#Region " View Keys "

    Private Class ViewKey
        Public Const ActiveAccountsOrg As String = "Active Accounts Organizations"
        Public Const AccountFunding As String = "Account Funding"
        Public Const AccountHistory As String = "Account History"
    End Class

#End Region
End Class
