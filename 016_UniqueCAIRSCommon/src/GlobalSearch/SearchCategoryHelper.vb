' Builds a fixed registry of global search categories and indexes each one by its category key
' and, where it has one, by one or more menu keys. The constructor creates both dictionaries and
' fills them in one pass through DoBuildDictionary. That method calls AddItemToDictionary once per
' category with its search entity, primary search field name, schema view type and menu key. The
' two default properties and TryGetCategory are read-only views over those dictionaries, so the
' set of categories is fixed once an instance is built. Each instance holds its own dictionaries;
' nothing is shared between instances.
Imports Unique.CAIRS.Common.Schema

Namespace GlobalSearch
Public Class SearchCategoryHelper(Of C, P)

    ''' <summary>
    ''' One entry per category key; holds every registered category, including those with no menu
    ''' key of their own.
    ''' </summary>
    Private Property DictCategory As Generic.Dictionary(Of Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey, Utilities.GlobalSearch.SearchCategory(Of C, P))
    ''' <summary>
    ''' Maps menu key to category; several keys can point at the same category, as the order and
    ''' trouble entries do with their extra keys.
    ''' </summary>
    Private Property DictMenuKey As Generic.Dictionary(Of String, Utilities.GlobalSearch.SearchCategory(Of C, P))

    Public Sub New()
        DictCategory = New Generic.Dictionary(Of Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey, Utilities.GlobalSearch.SearchCategory(Of C, P))
        DictMenuKey = New Generic.Dictionary(Of String, Utilities.GlobalSearch.SearchCategory(Of C, P))
        ' Both dictionaries must exist before this call, since AddItemToDictionary adds to them
        ' directly.
        Call DoBuildDictionary()
    End Sub

    Private Sub DoBuildDictionary()
        ' Every call here omits caption, so each caption comes from CategoryKeyCaption; the last
        ' string argument is the menu key, not display text. A category key or menu key repeated
        ' anywhere in this list makes Dictionary.Add throw, and the constructor fails.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Site, Utilities.Solr.SolrConstants.Entity.Site, View.GlobalSearchSite.Fields.PrimarySearchField_Site.ToString, GetType(View.GlobalSearchSite), "Sites")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Building, Utilities.Solr.SolrConstants.Entity.Building, View.GlobalSearchBuilding.Fields.PrimarySearchField_Building_Name.ToString, GetType(View.GlobalSearchBuilding), "Buildings")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Organization, Utilities.Solr.SolrConstants.Entity.OrgData, View.GlobalSearchOrganization.Fields.PrimarySearchField_Organization_Name.ToString, GetType(View.GlobalSearchOrganization), "Organizations")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Connection, Utilities.Solr.SolrConstants.Entity.ConnectionGroup, View.GlobalSearchConnection.Fields.PrimarySearchField_Connection_Name.ToString, GetType(View.GlobalSearchConnection), "Connections")
        ' The primary field is passed as the text that ToString produces from the view type's
        ' Fields member, and it is stored unchanged.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Set_Device, Utilities.Solr.SolrConstants.Entity.[Set], View.GlobalSearchSet.Fields.PrimarySearchField_Directory_Number.ToString, GetType(View.GlobalSearchSet), "Configured Sets")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Cell_Phone, Utilities.Solr.SolrConstants.Entity.CellPhoneMain, View.GlobalSearchCellPhone.Fields.PrimarySearchField_Telephone_Number.ToString, GetType(View.GlobalSearchCellPhone), "Cell Phone")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.General_Task, Utilities.Solr.SolrConstants.Entity.GeneralTask, View.GlobalSearchGeneralTask.Fields.PrimarySearchField_Task_Name.ToString, GetType(View.GlobalSearchGeneralTask), "GeneralTask")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Circuit, Utilities.Solr.SolrConstants.Entity.Circuit, View.GlobalSearchCircuit.Fields.PrimarySearchField_Circuit_Name.ToString, GetType(View.GlobalSearchCircuit), "Circuits")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Subscriber, Utilities.Solr.SolrConstants.Entity.SubscriberMain, View.GlobalSearchSubscriber.Fields.PrimarySearchField_Subscriber_Name.ToString, GetType(View.GlobalSearchSubscriber), "Subscribers")
        ' Work orders and trouble tickets share the same search entity, primary field and view
        ' type and differ only in category key and menu keys; each additional key, such as
        ' "MyOrders", is one more route to the same category.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Work_Order, Utilities.Solr.SolrConstants.Entity.WorkOrderMain, View.GlobalSearchWorkOrder.Fields.PrimarySearchField_Order_Number.ToString, GetType(View.GlobalSearchWorkOrder), "Orders", additionalMenuKeys:={"MyWorkCenterOrders", "MyOrders", "MyCreatedOrders", "HeldOrders", "AllOrders", "OrderHistory"})
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Trouble_Ticket, Utilities.Solr.SolrConstants.Entity.WorkOrderMain, View.GlobalSearchWorkOrder.Fields.PrimarySearchField_Order_Number.ToString, GetType(View.GlobalSearchWorkOrder), "Troubles", additionalMenuKeys:={"MyWorkCenterTroubles", "MyTroubles", "MyCreatedTroubles", "HeldTroubles", "AllTroubles", "TroubleHistory"})

        ' Equipment and Services likewise share entity, field and view, as do the two account
        ' categories below; only the category key and menu key tell them apart.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Equipment, Utilities.Solr.SolrConstants.Entity.BillableCost, View.GlobalSearchBillableCost.Fields.PrimarySearchField_Equipment_Name.ToString, GetType(View.GlobalSearchBillableCost), "Equipment")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Service, Utilities.Solr.SolrConstants.Entity.BillableCost, View.GlobalSearchBillableCost.Fields.PrimarySearchField_Equipment_Name.ToString, GetType(View.GlobalSearchBillableCost), "Services")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Official_Account, Utilities.Solr.SolrConstants.Entity.BillingAccount, View.GlobalSearchBillingAccount.Fields.PrimarySearchField_Account_Number.ToString, GetType(View.GlobalSearchBillingAccount), "Official Accounts")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Unofficial_Account, Utilities.Solr.SolrConstants.Entity.BillingAccount, View.GlobalSearchBillingAccount.Fields.PrimarySearchField_Account_Number.ToString, GetType(View.GlobalSearchBillingAccount), "Unofficial Accounts")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Authorization_Code, Utilities.Solr.SolrConstants.Entity.AuthorizationCode, View.GlobalSearchAuthorizationCode.Fields.PrimarySearchField_Authorization_Code.ToString, GetType(View.GlobalSearchAuthorizationCode), "Authorization Codes")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Profile, Utilities.Solr.SolrConstants.Entity.Profile, View.GlobalSearchProfile.Fields.PrimarySearchField_Profile_Name.ToString, GetType(View.GlobalSearchProfile), "Profiles")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.User, Utilities.Solr.SolrConstants.Entity.User, View.GlobalSearchUser.Fields.PrimarySearchField_User_Name.ToString, GetType(View.GlobalSearchUser), "Users")

        ' These categories have no primary field or schema type and all use the menu key
        ' "cairs". They can only be reached by CategoryKey. Menu, Action and View are the client's
        ' menu, form action and form view documents (IndexMenuActionView).
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Menu, Utilities.Solr.SolrConstants.Entity.Menu, Nothing, Nothing, "cairs")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Action, Utilities.Solr.SolrConstants.Entity.Action, Nothing, Nothing, "cairs")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.View, Utilities.Solr.SolrConstants.Entity.View, Nothing, Nothing, "cairs")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.ClientOnlinePartnerOnline, Utilities.Solr.SolrConstants.Entity.COSIT, Nothing, Nothing, "cairs")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Release, Utilities.Solr.SolrConstants.Entity.ReleaseNotes, Nothing, Nothing, "cairs")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Glossary, Utilities.Solr.SolrConstants.Entity.Glossary, Nothing, Nothing, "cairs")
        ' Unlike the entries just above, this one has a menu key other than "cairs", so it is
        ' reachable through the string indexer and TryGetCategory.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Phone_Book, Utilities.Solr.SolrConstants.Entity.PhoneBook, View.GlobalSearchPhoneBook.Fields.PrimarySearchField_Telephone_Number.ToString, GetType(View.GlobalSearchPhoneBook), "PhoneBook")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Telephone_Control_Officer_Group, Utilities.Solr.SolrConstants.Entity.Telephone_Control_Officer_Group, View.GlobalSearchTCOGroup.Fields.PrimarySearchField_Telephone_Control_Officer_Group.ToString, GetType(View.GlobalSearchTCOGroup), "Telephone Control Officer Group")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Resource_Manager_Group, Utilities.Solr.SolrConstants.Entity.Resource_Manager_Group, View.GlobalSearchRMGroup.Fields.PrimarySearchField_Resource_Manager.ToString, GetType(View.GlobalSearchRMGroup), "Resource Manager Group")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Supervising_Manager, Utilities.Solr.SolrConstants.Entity.Supervising_Manager, View.GlobalSearchSupervisingManager.Fields.PrimarySearchField_Supervising_Manager_Name.ToString, GetType(View.GlobalSearchSupervisingManager), "Supervising Managers")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Cisco, Utilities.Solr.SolrConstants.Entity.Cisco, View.GlobalSearchCisco.Fields.PrimarySearchField_MAC_Address.ToString, GetType(View.GlobalSearchCisco), "Cisco Phones")
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.AS5300, Utilities.Solr.SolrConstants.Entity.AS5300, View.GlobalSearchAS5300.Fields.PrimarySearchField_User_Directory_Number.ToString, GetType(View.GlobalSearchAS5300), "AS5300 Phones")

        ' Switch and DSN directory have no primary field or schema type but do have their own menu
        ' keys, so, unlike the "cairs" entries, they can be looked up by menu key.
        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Switch, Utilities.Solr.SolrConstants.Entity.Switch, Nothing, Nothing, "Switches")

        AddItemToDictionary(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.DSN_Directory, Utilities.Solr.SolrConstants.Entity.DSN_Directory, Nothing, Nothing, "DSNDirectory")
    End Sub

    ''' <summary>
    ''' A repeated categoryKey throws at DictCategory.Add before anything is stored for that call. A
    ''' repeated menu key throws afterwards, when the category entry has already been added.
    ''' </summary>
    Private Sub AddItemToDictionary(categoryKey As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey, entityKey As Utilities.Solr.SolrConstants.Entity, primaryFld As String, schemaType As Type, mnuKey As String, Optional caption As String = Nothing, Optional additionalMenuKeys As String() = Nothing)
        ' Only Nothing is replaced by the derived caption; an explicit caption, even an empty one,
        ' is kept as given.
        If caption Is Nothing Then caption = Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKeyCaption(categoryKey)
        Dim srchCategory As New Utilities.GlobalSearch.SearchCategory(Of C, P) With {.CategoryKey = categoryKey, .EntityKey = entityKey, .Caption = caption, .PrimaryField = primaryFld, .SchemaType = schemaType, .MenuKey = mnuKey}
        DictCategory.Add(categoryKey, srchCategory)
        ' The "cairs" test keeps the several categories sharing that key out of DictMenuKey;
        ' adding them would throw on a duplicate key at the second one.
        If mnuKey <> "cairs" Then DictMenuKey.Add(mnuKey, srchCategory)
        If additionalMenuKeys IsNot Nothing Then
            For Each ky In additionalMenuKeys
                ' Extra keys are added even when mnuKey is "cairs"; a key that repeats another
                ' category's menu key throws here.
                DictMenuKey.Add(ky, srchCategory)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks up by category key; an unregistered key throws KeyNotFoundException rather than
    ''' returning Nothing.
    ''' </summary>
    Default Public ReadOnly Property Category(categoryKey As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey) As Utilities.GlobalSearch.SearchCategory(Of C, P)
        Get
            Return DictCategory(categoryKey)
        End Get
    End Property

    ''' <summary>
    ''' This overload is chosen for String arguments; a missing menu key, including "cairs", throws
    ''' KeyNotFoundException. Matching is case-sensitive, so "sites" does not find the "Sites"
    ''' entry.
    ''' </summary>
    Default Public ReadOnly Property Category(menuKey As String) As Utilities.GlobalSearch.SearchCategory(Of C, P)
        Get
            Return DictMenuKey(menuKey)
        End Get
    End Property

    ''' <summary>
    ''' Non-throwing form of the string indexer: returns False and leaves srchCategory as Nothing
    ''' when the key is absent, for example for "cairs".
    ''' </summary>
    Public Function TryGetCategory(menuKey As String, ByRef srchCategory As Utilities.GlobalSearch.SearchCategory(Of C, P)) As Boolean
        Return DictMenuKey.TryGetValue(menuKey, srchCategory)
    End Function

End Class
End Namespace
