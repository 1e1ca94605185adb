' Defines the schema of the work order table: its columns, relationships, constraints, indexes and
' metadata, plus two dropdown managers that build filtered lookup lists for the account and
' organization fields. Callers reach the column list through DBFields, which builds the collection
' once and caches it. Each column name is read back through Fn, and every other member uses Fn to
' get its physical column names. The dropdown managers hold an IClsAccountUserSchema, which this
' class implements, so they learn which columns carry site, organization and account keys. Their
' queries run through the FillTablePointer delegate on the arguments they receive.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Metadata

Namespace Schema

  Partial Public Class OrderTrouble
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsAccountUserSchema, IClsChangedSchema

#Region " Main "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Dropdown manager that lists billing accounts for the site and organization of the record
    ''' being edited, keeping only accounts whose current status reads as active.
    ''' </summary>
    Friend Class DropdownAccountNumber
      Inherits DropdownManagerClass

      ''' <summary>
      ''' Supplies the column names used to read the site and organization keys out of the model
      ''' state.
      ''' </summary>
      Private m_schAccountUser As IClsAccountUserSchema

      Public Sub New(p_schAccountUser As IClsAccountUserSchema)
        m_schAccountUser = p_schAccountUser
        ' Marks this manager as producing its own rows through CustomDropdown instead of a plain
        ' table lookup.
        m_hasCustomDropdown = True
      End Sub

      ''' <summary>
      ''' Finds the site key in the model state's first data row, falling back to a model state
      ''' entry with the same key. It takes the organization key from the model state entry only. It
      ''' then queries the billing account list and drops inactive accounts. The list comes back
      ''' empty when no site key is found or when the model state holds more than one row.
      ''' </summary>
      Public Overrides Function CustomDropdown(dropArgs As CustomDropdownArgs) As DataTable

        Dim ms As New WorkOrderMain
        Dim ftArgs As New FillTableArgs
        Dim bacl As New View.BillingAccountList
        Dim strSQL As String
        Dim dt As DataTable
        Dim dtToBind As DataTable = Nothing
        Dim dtAllReady As DataTable = Nothing
        Dim siteGuid As Guid = Guid.Empty
        Dim organizationGUID As Guid = Guid.Empty
        Dim strSiteGUID As String = m_schAccountUser.FnSiteGUID
        Dim strOrganizationGUID As String = m_schAccountUser.FnOrganizationGUID
        Dim useInsert As Boolean = False
        Dim additionalCriteria As String = String.Empty
        Dim isOrgDirty As Boolean = False
        ' A DataSet entry wins over a DataTable entry; only the first table of the DataSet is
        ' read.
        If dropArgs.ModelState.HashTable("DataSet") IsNot Nothing Then
          dt = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        ElseIf dropArgs.ModelState.HashTable("DataTable") IsNot Nothing Then
          dt = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
        Else
          dt = Nothing
        End If

        If dt IsNot Nothing AndAlso dt.Rows IsNot Nothing AndAlso dt.Rows.Count > 0 Then
          ' With several rows there is no single record to filter for, so the flag later empties
          ' the result.
          If dt.Rows.Count > 1 Then
            isOrgDirty = True
          End If
          If dt.Rows(0)(strSiteGUID) IsNot Nothing AndAlso dt.Rows(0)(strSiteGUID) IsNot DBNull.Value Then
            siteGuid = CType(dt.Rows(0)(strSiteGUID), Guid)
          End If
        End If

        ' Model state entries are keyed by the same column name that the row lookup uses.
        If siteGuid = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(strSiteGUID)) <> Guid.Empty Then
          siteGuid = CType(dropArgs.ModelState.HashTable(strSiteGUID), Guid)
        End If
        ' The organization is never read from the data row, so it filters only when the model
        ' state carries it directly.
        If organizationGUID = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(strOrganizationGUID)) <> Guid.Empty Then
          organizationGUID = CType(dropArgs.ModelState.HashTable(strOrganizationGUID), Guid)
        End If

        ' Sorts the list by account number.
        ftArgs.OrderByClause = " ORDER BY " & bacl.Fn(View.BillingAccountList.Fields.Account_Number)

        ' Maps account type code 0 to the Unofficial label and 1 to the Official label; a SQL CASE
        ' with no ELSE yields NULL for any other code.
        Dim atUnoffical As Integer = 0
        Dim atOffical As Integer = 1

        strSQL = "SELECT DISTINCT " & bacl.Fn(View.BillingAccountList.Fields.GUID)
        strSQL &= "," & bacl.Fn(View.BillingAccountList.Fields.Account_Number)
        strSQL &= ", case " & bacl.Fn(View.BillingAccountList.Fields.Account_Type) & " when " & atUnoffical.ToString & " then '" & BillingAccount.Account_Type.Unofficial.ToString & "'"
        strSQL &= " when " & atOffical.ToString & " then '" & BillingAccount.Account_Type.Official.ToString & "'"
        strSQL &= " end as '" & BillingAccount.Fields.Account_Type.ToString & "'"
        strSQL &= " FROM " & bacl.ViewName
        ' Accounts tied to the chosen site and accounts with no site both qualify; the
        ' organization test below follows the same pattern, matching the organization or NULL.
        ftArgs.WhereClause = " WHERE (" & bacl.Fn(View.BillingAccountList.Fields.Site_GUID) & "='" & siteGuid.ToString() & "' OR "
        ftArgs.WhereClause &= bacl.Fn(View.BillingAccountList.Fields.Site_GUID) & " IS NULL )"
        If organizationGUID <> Guid.Empty Then
          ftArgs.WhereClause &= " AND (" & bacl.Fn(View.BillingAccountList.Fields.Org_GUID) & "='" & organizationGUID.ToString() & "' OR "
          ftArgs.WhereClause &= bacl.Fn(View.BillingAccountList.Fields.Org_GUID) & " IS NULL )"
        End If

        If ftArgs.WhereClause = " WHERE ()" Then
          ftArgs.WhereClause = ""
          ftArgs.hasWhereClause = False
        Else
          ftArgs.hasWhereClause = True
        End If

        ftArgs.SelectFromClause = strSQL
        ftArgs.SourceTableName = bacl.ViewName
        ' Runs the assembled query through the caller's delegate, which returns the filled table.
        dtToBind = dropArgs.FillTablePointer(ftArgs)
        ' The query still runs when the flag is set, and its rows are then discarded, which keeps
        ' the table's columns for binding.
        If siteGuid = Guid.Empty OrElse isOrgDirty Then
          dtToBind.Clear()
        End If

        'Remove the accounts which are Inactive
        dtAllReady = dtToBind.Clone

        ' Each row costs one extra status query. Rows are copied by value into the clone, so the
        ' source table can be disposed of afterwards.
        For Each dr As DataRow In dtToBind.Rows
          Dim acctGuid As Guid = GuidHelper.ObjectToGuid(dr(bacl.Fn(View.BillingAccountList.Fields.GUID)))
          If IsAccountActive(acctGuid, dropArgs) Then
            Dim newRow As DataRow = dtAllReady.NewRow
            newRow.ItemArray = dr.ItemArray
            dtAllReady.Rows.Add(newRow)
          End If
        Next

        dtToBind.Dispose()

        Return dtAllReady

      End Function

      ''' <summary>
      ''' Looks up the account's current status in the status view by GUID. The result is True only
      ''' when the first returned status, cast to Byte, equals 0. When no status row exists, the
      ''' result is False, so accounts without a status are left out of the dropdown.
      ''' </summary>
      Private Function IsAccountActive(p_acctGUID As Guid, dropArgs As CustomDropdownArgs) As Boolean
        Dim bact As New View.BillingAccountCurrentStatus
        Dim sg As New Search.Group
        sg.AddItemToSearch(New Search.Item(bact.Fn(View.BillingAccountCurrentStatus.Fields.GUID), "=", p_acctGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

        Dim sql As String = String.Format("SELECT [{0}] FROM {1}", bact.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status), bact.ViewName)
        Dim ftArgs As New FillTableArgs With {.SearchGroup = sg, .SelectFromClause = sql}

        Dim dt As DataTable = dropArgs.FillTablePointer(ftArgs)

        If dt.Rows.Count > 0 Then
          Return CType(dt.Rows(0)(bact.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status)), Byte) = 0
        Else
          Return False
        End If
      End Function


    End Class

    ''' <summary>
    ''' Dropdown manager that lists the organizations consolidated under the billing account chosen
    ''' on the record being edited.
    ''' </summary>
    Friend Class DropdownOrganization
      Inherits DropdownManagerClass

      Private m_schAccountUser As IClsAccountUserSchema

      Public Sub New(p_schAccountUser As IClsAccountUserSchema)
        m_schAccountUser = p_schAccountUser
        m_hasCustomDropdown = True
      End Sub

      ''' <summary>
      ''' Reads the account key the same way the account dropdown reads the site key: first from the
      ''' first data row, then from the model state entry. It selects distinct organization GUID,
      ''' name and level for that account, ordered by level. The result is cleared when no account
      ''' key is found or when the model state holds more than one row.
      ''' </summary>
      Public Overrides Function CustomDropdown(dropArgs As CustomDropdownArgs) As DataTable

        Dim ms As New WorkOrderMain
        Dim ftArgs As New FillTableArgs
        Dim oc As New View.AccountConsolidatedList
        Dim strSQL As String
        Dim dt As DataTable
        Dim dtToBind As DataTable = Nothing
        Dim dtAllReady As DataTable = Nothing
        Dim acctGuid As Guid = Guid.Empty
        Dim strAcctGUID As String = m_schAccountUser.FnBillingAccountGUID

        Dim useInsert As Boolean = False
        Dim additionalCriteria As String = String.Empty
        Dim isOrgDirty As Boolean = False
        If dropArgs.ModelState.HashTable("DataSet") IsNot Nothing Then
          dt = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        ElseIf dropArgs.ModelState.HashTable("DataTable") IsNot Nothing Then
          dt = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
        Else
          dt = Nothing
        End If

        If dt IsNot Nothing AndAlso dt.Rows IsNot Nothing AndAlso dt.Rows.Count > 0 Then
          If dt.Rows.Count > 1 Then
            isOrgDirty = True
          End If
          If dt.Rows(0)(strAcctGUID) IsNot Nothing AndAlso dt.Rows(0)(strAcctGUID) IsNot DBNull.Value Then
            acctGuid = CType(dt.Rows(0)(strAcctGUID), Guid)
          End If
        End If

        If acctGuid = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(strAcctGUID)) <> Guid.Empty Then
          acctGuid = CType(dropArgs.ModelState.HashTable(strAcctGUID), Guid)
        End If


        ' Ordering by organization level lists the hierarchy from its first level down.
        ftArgs.OrderByClause = " ORDER BY " & oc.Fn(View.BaseAccountConsolidation.Fields.Organization_Level)

        strSQL = "SELECT DISTINCT " & oc.Fn(View.BaseAccountConsolidation.Fields.OrgGUID)
        strSQL &= "," & oc.Fn(View.BaseAccountConsolidation.Fields.Organization_Name)
        strSQL &= "," & oc.Fn(View.BaseAccountConsolidation.Fields.Organization_Level)
        strSQL &= " FROM " & oc.ViewName
        ' Only the account filter is applied; with no account key the rows are cleared below
        ' anyway.
        ftArgs.WhereClause = " WHERE (" & oc.Fn(View.BaseAccountConsolidation.Fields.GUID) & "='" & acctGuid.ToString() & "')"

        If ftArgs.WhereClause = " WHERE ()" Then
          ftArgs.WhereClause = ""
          ftArgs.hasWhereClause = False
        Else
          ftArgs.hasWhereClause = True
        End If

        ftArgs.SelectFromClause = strSQL
        ftArgs.SourceTableName = oc.ViewName
        dtAllReady = dropArgs.FillTablePointer(ftArgs)
        ' Clearing rather than returning Nothing keeps an empty table with the expected columns.
        If acctGuid = Guid.Empty OrElse isOrgDirty Then
          dtAllReady.Clear()
        End If
        Return dtAllReady

      End Function

    End Class

    ''' <summary>
    ''' Registers the action classes, a lookup from the creating user's GUID to the UserLookup GUID
    ''' column, the order number and alternate order number as display fields, and the Work Center
    ''' custom control.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim mp As New MetaSchemaProperties
      mp.ActionClass.Add("WorkOrder")
      mp.ActionClass.Add("WorkOrderMain")

      mp.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(OrderTrouble.Fields.Created_By_User_GUID), "UserLookup", UserLookup.Fields.GUID.ToString))

      mp.PrimaryDisplayFieldList.Add(Fn(Fields.Order_Number))
      mp.PrimaryDisplayFieldList.Add(Fn(Fields.Alternate_Order_Number))

      mp.CustomControlList.Add(CreateWorkCenterControl)
      Return mp
    End Function

    ''' <summary>
    ''' Builds a control relationship that only carries the Work Center key.
    ''' </summary>
    Private Function CreateWorkCenterControl() As CustomControlRelationship
      Dim ccr As New CustomControlRelationship With {.ControlKey = "Work Center"}
      Return ccr
    End Function

    ''' <summary>
    ''' Serves as both the account user table name and the data definition's table or view name.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsAccountUserSchema.TableName, IClsDataDefinition.TableOrViewName
      Get
        Return OrderTrouble.TblName
      End Get
    End Property

#End Region

#Region " DBFields "
    ''' <summary>
    ''' Builds the full column list and stores it in m_DbFields as well as returning it. Columns
    ''' with a relationship argument display values from the related table. Building and Switch
    ''' carry a filter against SiteGUID, with a secondary relationship on the base table. The
    ''' organization, subscriber, customer code and account columns attach custom dropdown managers.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid, , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Order_Number.ToString, True, GetType(String), 45,, , , , "Defines the Order Number for the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid),,,
                                 Site.GUIDRelationship("Site", False),,, "Identifies the Site associated with the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, False, GetType(Guid),,,
                                 WorkFlows.GUIDRelationship("WorkFlows"),,, "Identifies the Work Flow for the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.CurrentTimeFrame.ToString, True, GetType(Byte),,,,,, "Identifies the current time frame in the work flow."))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String),,,,,, "Provides a Description for the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.Created_By_User_GUID.ToString, False, GetType(Guid),,,
                                 UserLookup.GUIDRelationship("Created_By"),,, "Identifies the User who created the Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.Last_Opened_By_User_GUID.ToString, False, GetType(Guid),,,
                                 UserLookup.GUIDRelationship("Opened_By"),,, "Identifies the User who last opened the Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.Last_Opened.ToString, False, GetType(Date),,,,,, "Provides the Date and Time the Work Order was last opened."))
      m_DbFields.Add(New DBField(TableName, Fields.Open_Date.ToString, False, GetType(Date),,,,,, "Provides the date and time the selected Work Order was opened."))
      m_DbFields.Add(New DBField(TableName, Fields.Close_Date.ToString, False, GetType(Date),,,,,, "Provides the date and time the selected Work Order was closed."))
      m_DbFields.Add(New DBField(TableName, Fields.System_Open_Date.ToString, True, GetType(Date),,,,,, "Provides the Date and Time the System opened the selected Work Order."))
      m_DbFields.Add(New DBField(TableName, Fields.System_Close_Date.ToString, False, GetType(Date),,,,,, "Provides the Date and time the System closed the selected Work Order."))

      ' Current_Status gets its dropdown choices from the CurrentStatus enum through the shared
      ' helper below.
      m_DbFields.Add(New DBField(TableName, Fields.Current_Status.ToString, True, GetType(Byte)) _
                               With {.DropdownManager = DropdownManagerForCurrentStatus()})

      m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(Guid),,,
                                 View.BuildingSiteView.GUIDRelationship(),,,
                               "Identifies the Building",,,,
                                    New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.GreaterThanEqualTo, Fn(Fields.SiteGUID)) With
                                { _
                                    .SecondarySchemaRelationship = Building.GUIDRelationship(True)
                                } _
                                ))

      m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid),,,
                                 View.SwitchListBySite.GUIDRelationship(),,,
                               "Identifies the Switch.",,,,
                                    New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.GreaterThanEqualTo, Fn(Fields.SiteGUID)) With
                                { _
                                    .SecondarySchemaRelationship = Switch.GUIDRelationship
                                } _
                                ))

      ' The organization and account dropdowns receive this instance so they can ask it for the
      ' site, organization and account column names.
      m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid),,,
                               OrgData.GUIDRelationship("Organization_Name"),,, "", , New SetMain.DropdownOrganization(Me)))
      m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid),,,
                           SubscriberMain.GUIDRelationship,,, "The subscriber related to this work order.", , New SetMain.DropdownSubscriber))

      ' The customer code dropdown is given the organization, site and customer code column names,
      ' and its filter checks OrganizationGUID for null.
      m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid),,,
                                 BillingCustomerCode.GUIDRelationship,,, "The customer code reference related to this order.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True,
                                 New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IsNull, Fn(Fields.OrganizationGUID))))

      m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid),,,
                                 BillingAccount.GUIDRelationship(True),,, "The account related to this order.", , New SetMain.DropdownAccountNumber(Me)))

      m_DbFields.Add(New DBField(TableName, Fields.Alternate_Order_Number.ToString, False, GetType(String), 35))

      m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50))
      m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50))
      m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(Guid),,,
                                 TCOMain.GUIDRelationship("TCO"),,, "Filled when ticket is created from Web Portal."))

      m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, False, GetType(DateTime),,,,,, "Provides target date for order completion."))

      m_DbFields.Add(New DBField(TableName, Fields.Portal_Request.ToString, False, GetType(String),,,,,, "Carry request info from subscriber portal."))

      m_DbFields.Add(New DBField(TableName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(Guid),,,
                                 WorkOrderCategory.GUIDRelationship,,, "Relates to a work order category."))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the column collection on first access and reuses it on later calls.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Adds unique constraints on Order_Number and GUID; the data set must already hold a table
    ''' named TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Order_Number))
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Links each reference column to its parent table. WorkFlow and Building set the reference to
    ''' null when the parent is deleted or updated, WorkOrderCategory uses no rule, and the rest
    ''' take the helpers' own defaults.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
      WorkFlows.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.SetNull, Rule.SetNull)
      Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), Rule.SetNull, Rule.SetNull)
      OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
      SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))
      BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID))
      BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID))
      WorkOrderCategory.RelateToGUID(dsNew, TableName, Fn(Fields.WorkOrderCategoryGUID), Rule.None, Rule.None)
      Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))
    End Sub

    ''' <summary>
    ''' Adds non-unique indexes on the status column and on each foreign key column except
    ''' WorkFlow's.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Current_Status))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Created_By_User_GUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.AccountGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.WorkFlowGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BuildingGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.WorkOrderCategoryGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
    End Sub


    ''' <summary>
    ''' Default property: looks a column up by the enum member's name, so every enum value used here
    ''' needs a matching entry added in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, optionally qualified. For example, Fn(Fields.SiteGUID, True)
    ''' gives the table name, a dot, and SiteGUID's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then Fn = TableName & "." & Fn
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Adds a foreign key from the given column of another table to this table's GUID column, using
    ''' the delete and update rules the caller passes in.
    ''' </summary>
    Friend Shared Sub RelateToOrderGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_OrderGUIDFieldToRelate As String,
                                          ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

      ' A throwaway instance is needed because TableName and Fn are instance members.
      Dim OrderTrouble As New OrderTrouble

      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, OrderTrouble.TableName, p_OrderGUIDFieldToRelate, OrderTrouble.Fn(Fields.GUID), _
                               DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Describes references to a work order: the key is the work order header view's GUID, and
    ''' Order_Number and Description are shown under the translated name WorkOrder.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim v As New View.WorkOrderHeader

      Dim sr As New DBField.SchemaRelationship(v, v.Fn(View.WorkOrderHeader.Fields.GUID),
                                     New String() {v.Fn(View.WorkOrderHeader.Fields.Order_Number), v.Fn(View.WorkOrderHeader.Fields.Description)}
                                     ) With {.CustomTranslatedFieldName = "WorkOrder"}
      Return sr
    End Function

#End Region

#Region " Data "
    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        ' Descriptive text returned as-is; the string is fixed and takes no input.
        Return "Main Site for Work Order.  Identifies the Site, the User, and the Work Flow. Provides Work Oreder Number and Description, " & _
               "Date, Time, and Status Information relating to Work Orders.  Also provides Time Frame Location, Action Type, and Assignment Type."
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Can be used for setting a Dropdown Manager on a field.  Current Status
    ''' </summary>
    Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
      ' Each call builds a new manager, so no two fields share one instance.
      Return New DBField.DropdownManagerClass(GetType(DTO.Table.WorkOrderMain.CurrentStatus))
    End Function

#Region " Account User "

    ''' <summary>
    ''' The dropdown managers above read these column names through IClsAccountUserSchema.
    ''' </summary>
    Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
      Get
        Return Fn(Fields.AccountGUID)
      End Get
    End Property

    Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
      Get
        Return Fn(Fields.OrganizationGUID)
      End Get
    End Property

    Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
      Get
        Return Fn(Fields.SiteGUID)
      End Get
    End Property

    Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
      Get
        Return Fn(Fields.SubscriberGUID)
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Reports no schema changes; each call returns a new empty list.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim l As List(Of Utility.ChangeSchemaItem) = New List(Of Utility.ChangeSchemaItem)
      Return l
    End Function
      ''' <summary>
      ''' Members are turned into column names by ToString, so renaming one changes the column it
      ''' looks up; the order of members here differs from the order in which GetFields adds them.
      ''' </summary>
      Public Enum Fields
          Order_Number
          Alternate_Order_Number
          GUID
          SiteGUID
          WorkFlowGUID
          CurrentTimeFrame
          Description
          Created_By_User_GUID
          Last_Opened_By_User_GUID
          Last_Opened
          Open_Date
          Close_Date
          System_Open_Date
          System_Close_Date
          Current_Status
          BuildingGUID
          SwitchGUID
          OrganizationGUID
          SubscriberGUID
          CustomerCodeGUID
          AccountGUID
          Contact_Name
          Contact_Phone
          TCOGuid
          Due_Date
          Portal_Request
          WorkOrderCategoryGUID
      End Enum
  End Class
End Namespace
