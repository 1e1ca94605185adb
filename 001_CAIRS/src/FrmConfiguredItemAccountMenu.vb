' Lists configured items by account in a menu tree, optionally narrowed to one account type. The
' type arrives as DisplayOptionForForm, where -1 means none. The Shared Settings function decodes
' it for the caption and banner before the base constructor runs, and the constructor decodes it
' again into m_accountType. That field adds an Account_Type equality filter to each tree search
' and is handed to every edit form it creates.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports BillingAccount = Unique.CAIRS.Common.Schema.BillingAccount

Public Class FrmConfiguredItemAccountMenu
    Inherits CAIRSMenuSummaryTreeForm
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)
        InitializeComponent()
        ' A value of -1 leaves m_accountType Nothing, so no filter is applied; any other value
        ' goes through CByte and must lie in 0 to 255, or the conversion throws.
        If e.DisplayOptionForForm <> -1 Then
            m_accountType = CType(CByte(e.DisplayOptionForForm), BillingAccount.Account_Type)
        End If
    End Sub
    Private Shared Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(New ConfiguredItemByAccount())

        Dim accountType As BillingAccount.Account_Type? = Nothing
        If e.DisplayOptionForForm <> -1 Then
            accountType = CType(CByte(e.DisplayOptionForForm), BillingAccount.Account_Type)
        End If
        ' With no type, the caption is "Assigned Accounts"; Unofficial uses the subscriber image;
        ' every other type is captioned "Official".
        If accountType Is Nothing Then
            helper.BannerImage = My.Resources.Images.Accounts_24
            helper.Caption = "Assigned Accounts"
        ElseIf CType(accountType, Byte?) = BillingAccount.Account_Type.Unofficial Then
            helper.BannerImage = My.Resources.Images.Subscriber_24
            helper.Caption = "Assigned Accounts - Unofficial"
        Else
            helper.BannerImage = My.Resources.Images.Accounts_24
            helper.Caption = "Assigned Accounts - Official"
        End If

        Return helper
    End Function
    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Base keys are added first; with a type set, one AND group holding Account_Type =
    ''' m_accountType as a Byte is added under the SearchController_SearchGroup key.
    ''' </summary>
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        If m_accountType IsNot Nothing Then
            Dim group As New Group(SearchOperator.[AND])
            group.AddItemToSearch(New Item(Unique.CAIRS.Common.Schema.View.ConfiguredItemByAccount.Fields.Account_Type.ToString, "=", m_accountType, DbType.Byte, "", SimpleSqlFunctionType.None))
            customSearch.Add(New UniqueModelStateItem("SearchController_SearchGroup", group, DbType.Object, False))
        End If
    End Sub
    ''' <summary>
    ''' Passes the same account type, so the edit form's toolbar and details match the list's
    ''' filter.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmConfiguredItemAccountEquipmentMain(AddressOf CallBack, m_accountType)
    End Function
    ''' <summary>
    ''' Gets the related action security group for a configured item by account.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Groups the account and equipment-and-service action classes under the
        ' configured-item-by-account schema, each with its display label.
        Dim configuredItemByAccountGroup As New ActionSecurityGroup(New ConfiguredItemByAccount())
        configuredItemByAccountGroup.AddActionClass(New BilledAssignmentAccount(), "Accounts")
        configuredItemByAccountGroup.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceAssignedItem(), "Equipment and Services")
        Return configuredItemByAccountGroup
    End Function
    ''' <summary>
    ''' Metadata is taken from the BilledAssignment schema rather than from ConfiguredItemByAccount,
    ''' and a new instance is returned on each read.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.BilledAssignment()
        End Get
    End Property
    Private m_accountType As BillingAccount.Account_Type?
End Class
