' Builds the project-specific search data for the global search categories: which privilege action
' key gates each category, and which insert, update and delete action keys touch the entities it
' indexes. The constructor writes this into each listed category's ProjectData. At the same time
' it inverts the data into two dictionaries keyed by action key, so callers can ask whether an
' action affects the search index and which Solr entities it affects. IsAllowed reads the
' ProjectData back for privilege checks. Three small serializable classes carry menu, action and
' view keys as tags on menu search results.
Option Explicit On

Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.GlobalSearch
Imports Unique.CoreBase
Imports Unique.Utilities.Solr

Namespace GlobalSearch

  ''' <summary>
  ''' Fills the base helper's categories with CairsNetProjectData, and answers privilege and
  ''' action-to-entity questions from that data.
  ''' </summary>
  Public Class CairsNetSearchCategoryHelper(Of C)
    Inherits SearchCategoryHelper(Of C, CairsNetProjectData)

    ''' <summary>
    ''' Maps an action key to the AffectedByAction first registered for it. Its key set always
    ''' matches EntitiesAffectedByActionLookup, because both are filled in the same loop.
    ''' </summary>
    Private Property AffectedByActionLookup As New Dictionary(Of String, AffectedByAction)
    ''' <summary>
    ''' Maps an action key to every Solr entity whose category listed that key. An entity can appear
    ''' more than once when a category lists the same action twice.
    ''' </summary>
    Private Property EntitiesAffectedByActionLookup As New Dictionary(Of String, List(Of SolrConstants.Entity))

    ''' <summary>
    ''' All lookup state is built here, so the indexers below are only meaningful after construction
    ''' finishes.
    ''' </summary>
    Public Sub New()
      ' The base constructor has already run, so Me.Category(categoryKey) can be read. Every lookup
      ' query depends on this setup being complete.
      Call Me.DoAddProjectSpecificData()
    End Sub

#Region " Tool methods "

    ''' <summary>
    ''' Registration order matters: when several categories share an action key,
    ''' AffectedByActionLookup keeps the entry from the first call below. For example, the Site keys
    ''' are kept from the Site category.
    ''' </summary>
    Private Sub DoAddProjectSpecificData()

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Site, "Site.LIST", _
                             Me.GetAffectedByActionList(New Site))
      ' BuildingType appears twice, so each BuildingType key lists the Building entity twice in
      ' EntitiesAffectedByActionLookup.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Building, "Building.LIST", _
                             Me.GetAffectedByActionList(New Building, New BuildingType, New BuildingType))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Organization, "Organization.LIST", _
                             Me.GetAffectedByActionList(New Organization, New BillingAccount, New TCOMain, New CommandingOfficer, New ResourceManager))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Connection, "ConnectionGroup.LIST", _
                             Me.GetAffectedByActionList(New ConnectionGroup, New ConnectionType, New Site))
      ' ConfiguredSetDevice appears twice, so its keys record the Set_Device entity twice.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Set_Device, "SetMain.LIST", _
                             Me.GetAffectedByActionList(New SetMain, New ConfiguredSetDevice, New Site, New Switch, New Organization, New Subscribers, New TCOMain, New SetTemplate, New SetType, New FeatureKeyMap, New ConfiguredSetDevice))

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.General_Task, "GeneralTask.LIST", _
                             Me.GetAffectedByActionList(New GeneralTask))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Cell_Phone, "CellPhone.LIST", _
                       Me.GetAffectedByActionList(New CellPhone, New Site, New CellPhoneType, New Organization, New Subscribers))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Circuit, "Circuit.LIST", _
                             Me.GetAffectedByActionList(New Circuit, New CircuitType, New Site, New Organization, New Subscribers, New TCOMain))

      ' The outer call receives only the prepared list and no extra actions, so it adds no entries
      ' and hands back that same list.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Subscriber, "Subscribers.LIST", _
                            Me.GetAffectedByActionListReplaceDeleteByUpdate(Me.GetAffectedByActionList(New Subscribers, New Site, New Organization, New CommandingOfficer, New TCOMain, New Profiles)))

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Work_Order, "WorkOrderMain.LIST", _
                             Me.GetAffectedByActionListReplaceDeleteByUpdate(Me.GetAffectedByActionList(New Actions.WorkOrder, New Site, New WorkFlow, New Users, New Building, New Switch, New Organization, New Subscribers, New BillingAccount, New WorkOrderCategory, New TCOMain)))
      ' Trouble_Ticket shares the "WorkOrderMain.LIST" privilege key and the affecting actions
      ' with Work_Order. A work-order action therefore maps to both entities.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Trouble_Ticket, "WorkOrderMain.LIST", _
                               Me.GetAffectedByActionList(New Actions.WorkOrder, New Site, New WorkFlow, New Users, New Building, New Switch, New Organization, New Subscribers, New BillingAccount, New WorkOrderCategory, New TCOMain))

      ' Equipment and Service register identical data. They differ only in the category entity
      ' that each action key is mapped to.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Equipment, "EquipmentServiceMain.LIST", _
                             Me.GetAffectedByActionList(New EquipmentServiceMain, New EquipmentServiceType, New Vendor, New ServiceProvider, _
                                                        New Manufacturer, New TypeOfService, New EquipmentReportCategory))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Service, "EquipmentServiceMain.LIST", _
                             Me.GetAffectedByActionList(New EquipmentServiceMain, New EquipmentServiceType, New Vendor, New ServiceProvider, _
                                                        New Manufacturer, New TypeOfService, New EquipmentReportCategory))

      ' Official and unofficial accounts share one privilege key and the same affecting actions.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Official_Account, "BillingAccount.LIST", _
                             Me.GetAffectedByActionList(New BillingAccount, New Actions.Address, New BillingAccountCategory))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Unofficial_Account, "BillingAccount.LIST", _
                             Me.GetAffectedByActionList(New BillingAccount, New Actions.Address, New BillingAccountCategory))

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Authorization_Code, "AuthorizationCodes.LIST", _
                             Me.GetAffectedByActionList(New AuthorizationCodes, New Switch, New BillingAccount, New Organization, New Subscribers, _
                                                        New ClassOfServiceName, New ClassOfRestrictionName, New SwitchClassOfService, New SwitchClassOfRestriction))

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Profile, "Profiles.LIST", Me.GetAffectedByActionList(New Profiles))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.User, "Users.LIST", Me.GetAffectedByActionList(New Users, New Subscribers, New ResourceManager))

      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Phone_Book, "PhoneBookListing.LIST", _
                             Me.GetAffectedByActionList(New PhoneBookListing, New Site, New Building, New Organization, New PhoneBookSection))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Telephone_Control_Officer_Group, "TCOMain.LIST", _
                             Me.GetAffectedByActionList(New TCOMain, New Subscribers, New Site))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Resource_Manager_Group, "ResourceManager.LIST", _
                             Me.GetAffectedByActionList(New ResourceManager, New Subscribers, New Site))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Supervising_Manager, "SupervisingManager.LIST", _
                             Me.GetAffectedByActionList(New SupervisingManager, New Subscribers, New Site))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Cisco, "CiscoPhone.LIST", _
                             Me.GetAffectedByActionList(New CiscoPhone, New Switch))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.AS5300, "AS5300Phone.LIST", _
                             Me.GetAffectedByActionList(New AS5300Phone, New Switch))
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.Switch, "Switch.LIST", _
                             Me.GetAffectedByActionList(New Switch, New Site))
      ' DSN_Directory is gated by the same "Switch.LIST" privilege as the Switch category, but
      ' only OperatorDSN actions mark it as affected.
      Call Me.SetProjectData(SearchCategoryDefinition.CategoryKey.DSN_Directory, "Switch.LIST", _
                             Me.GetAffectedByActionList(New OperatorDSN))
    End Sub

    ''' <summary>
    ''' Stores the category's privilege key and affecting actions, then indexes those actions
    ''' against the category's Solr entity.
    ''' </summary>
    Private Sub SetProjectData(ByVal categoryKey As SearchCategoryDefinition.CategoryKey,
                               ByVal actionKey As String,
                               ByVal affectedByActionKeys As IEnumerable(Of AffectedByAction))
      ' Replaces any ProjectData already on the category, so a second call for the same key would
      ' overwrite the first call's action key. Its old index entries would still remain.
      Me.Category(categoryKey).ProjectData = New CairsNetProjectData With {.ActionKey = actionKey, _
                                                                       .AffectedByActions = affectedByActionKeys}
      ' The entity comes from the category definition held by the base class, not from the caller.
      Call Me.DoIndexAffectedByActions(Me.Category(categoryKey).EntityKey, affectedByActionKeys)
    End Sub

    Private Sub DoIndexAffectedByActions(ByVal entityKey As SolrConstants.Entity,
                                         ByVal affectedByActionKeys As IEnumerable(Of AffectedByAction))
      ' A Nothing list registers the category's ProjectData but adds nothing to either lookup.
      If (affectedByActionKeys IsNot Nothing) Then
        For Each actionKeyLoop As AffectedByAction In affectedByActionKeys
          ' Only the first AffectedByAction for a key is kept, so later registrations with a
          ' different ActionType for the same key are ignored here.
          If (Me.AffectedByActionLookup.ContainsKey(actionKeyLoop.ActionKey) = False) Then
            Me.AffectedByActionLookup.Add(actionKeyLoop.ActionKey, actionKeyLoop)
          End If
          Dim lstEntities As List(Of SolrConstants.Entity)
          ' Creates the entity list lazily the first time an action key is seen, then reuses it
          ' for later categories.
          If (Me.EntitiesAffectedByActionLookup.TryGetValue(actionKeyLoop.ActionKey, lstEntities) = False) Then
            lstEntities = New List(Of SolrConstants.Entity)
            Me.EntitiesAffectedByActionLookup.Add(actionKeyLoop.ActionKey,
                                                  lstEntities)
          End If
          ' No duplicate check, so callers of EntitiesAffectedByAction may receive the same entity
          ' repeatedly.
          lstEntities.Add(entityKey)
        Next
      End If
    End Sub

    ''' <summary>
    ''' Expands each action into three entries, with the delete entry typed Delete. For example,
    ''' passing Site and Switch yields six entries: Site insert, update, delete, then Switch insert,
    ''' update, delete.
    ''' </summary>
    Private Function GetAffectedByActionList(ByVal ParamArray affectedByActions() As ActionBase.IActionBasic) As List(Of AffectedByAction)
      Dim lstAffectedByActions As New List(Of AffectedByAction)
      Call Me.AddAffectedByActionsToList(lstAffectedByActions,
                                         GlobalSearch.AffectedByAction.AffectedByActionType.Delete,
                                         affectedByActions)
      Return lstAffectedByActions
    End Function

    ''' <summary>
    ''' Appends to the given list in place and returns that same instance. Each extra action
    ''' contributes insert and update entries, plus a delete-key entry typed Update instead of
    ''' Delete. With no extra actions the list is returned as it came in.
    ''' </summary>
    Private Function GetAffectedByActionListReplaceDeleteByUpdate(ByRef lstAffectedByActions As List(Of AffectedByAction),
                                                                  ByVal ParamArray affectedByActions() As ActionBase.IActionBasic) As List(Of AffectedByAction)
      Call Me.AddAffectedByActionsToList(lstAffectedByActions,
                                         GlobalSearch.AffectedByAction.AffectedByActionType.Update,
                                         affectedByActions)
      Return lstAffectedByActions
    End Function

    ''' <summary>
    ''' Insert and update entries always get their own types. Only the delete-key entry takes the
    ''' caller's deleteActionType.
    ''' </summary>
    Private Sub AddAffectedByActionsToList(ByRef lstAffectedByActions As List(Of AffectedByAction),
                                           ByVal deleteActionType As AffectedByAction.AffectedByActionType,
                                           ByVal ParamArray affectedByActions() As ActionBase.IActionBasic)
      ' Entries are appended in argument order as insert, update, delete triplets. An empty
      ' ParamArray adds nothing.
      For Each affectedByActionLoop As ActionBase.IActionBasic In affectedByActions
        lstAffectedByActions.Add(New AffectedByAction() With {.ActionKey = affectedByActionLoop.InsertKey,
                                                              .ActionType = GlobalSearch.AffectedByAction.AffectedByActionType.Insert})
        lstAffectedByActions.Add(New AffectedByAction() With {.ActionKey = affectedByActionLoop.UpdateKey,
                                                              .ActionType = GlobalSearch.AffectedByAction.AffectedByActionType.Update})
        lstAffectedByActions.Add(New AffectedByAction() With {.ActionKey = affectedByActionLoop.DeleteKey,
                                                              .ActionType = deleteActionType})
      Next
    End Sub
#End Region

    ''' <summary>
    ''' Indicates if the user has the right to access the given category
    ''' </summary>
    ''' <param name="categoryKey">The respective category</param>
    ''' <param name="usrPriv">The current user as IPrivileges</param>
    ''' <returns>Boolean, indicating if the user is allowed for this category</returns>
    Default Public Overloads ReadOnly Property IsAllowed(ByVal categoryKey As SearchCategoryDefinition.CategoryKey,
                                                         ByVal usrPriv As CAIRS.Common.CommonBase.Interfaces.IPrivileges) As Boolean
      Get
        ' Privilege-independent categories skip both checks, even if no ProjectData was set for
        ' them.
        If (SearchCategoryDefinition.IsPrivilegeIndependentCategoryKey(categoryKey) = True) Then
          Return True
        Else
          ' Reads the category from the base helper, whose ProjectData was filled in the
          ' constructor.
          Dim searchCategoryLoop As SearchCategory(Of C, CairsNetProjectData) = MyBase.Category(categoryKey)
          ' Both must hold: the user may run the category's privilege action (for example
          ' "Site.LIST") and the category's menu entry is available to them.
          Return (usrPriv.ActionAllowed(searchCategoryLoop.ProjectData.ActionKey) AndAlso _
                  usrPriv.MenuItemAvailable(searchCategoryLoop.MenuKey))
        End If
      End Get
    End Property

    ''' <summary>
    ''' Indicates if the given key is affected by any Action
    ''' </summary>
    ''' <param name="p_InsertUpdateDeleteActionKey">Key to search for</param>
    ''' <returns>True, if the given key is affected</returns>
    Public Overloads ReadOnly Property IsAffectedByAction(ByVal p_InsertUpdateDeleteActionKey As String) As Boolean
      Get
        ' Checks the entity lookup, whose keys are the same as those of AffectedByActionLookup. A
        ' True result here means both indexers below can be read for this key.
        Return Me.EntitiesAffectedByActionLookup.ContainsKey(p_InsertUpdateDeleteActionKey)
      End Get
    End Property

    ''' <summary>
    ''' Returns all entities that affected by the given action
    ''' </summary>
    ''' <param name="p_InsertUpdateDeleteActionKey">Key to search for</param>
    ''' <returns>List of SolrConstants.Entity - the affected entities</returns>
    Public Overloads ReadOnly Property EntitiesAffectedByAction(ByVal p_InsertUpdateDeleteActionKey As String) As List(Of SolrConstants.Entity)
      Get
        ' The dictionary indexer throws KeyNotFoundException for an unregistered key, so check
        ' IsAffectedByAction first. The returned list is the stored instance, not a copy.
        Return Me.EntitiesAffectedByActionLookup(p_InsertUpdateDeleteActionKey)
      End Get
    End Property

    ''' <summary>
    ''' Returns the action that effects the given key
    ''' </summary>
    ''' <param name="p_actionKey">Key indicating the affection action</param>
    ''' <returns>AffectedByAction - the affecting action</returns>
    Public Overloads ReadOnly Property AffectedByAction(ByVal p_actionKey As String) As AffectedByAction
      Get
        ' Returns the first AffectedByAction registered for the key, and throws
        ' KeyNotFoundException for keys never registered.
        Return Me.AffectedByActionLookup(p_actionKey)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Project specific search tag object to be accessed from menu search results
  ''' </summary>
  <Serializable> _
  Public Class MenuSearchTagObject
    ''' <summary>
    ''' The menu key
    ''' </summary>
    Public Property MenuKey As String
  End Class

  ''' <summary>
  ''' Menu search tag that also carries the key of the action the result refers to.
  ''' </summary>
  <Serializable> _
  Public Class MenuActionSearchTagObject
    Inherits MenuSearchTagObject
    ''' <summary>
    ''' The menu action key
    ''' </summary>
    Public Property ActionKey As String
  End Class

  ''' <summary>
  ''' Menu search tag that also carries the key of the view the result refers to.
  ''' </summary>
  <Serializable> _
  Public Class MenuViewSearchTagObject
    Inherits MenuSearchTagObject
    ''' <summary>
    ''' The view key
    ''' </summary>
    Public Property ViewKey As String
  End Class


End Namespace
