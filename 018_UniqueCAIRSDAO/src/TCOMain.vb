' Data access for telephone control officer records. An action key on a ModelState is routed to
' handlers that query the TCO table, build a group dropdown, list subscriber and manager
' associations, or save manager-to-subscriber assignments. Handlers exchange data through the
' ModelState's HashTable: inputs such as "GUID" or "DataSet" are read from it, and results are
' written back under "DataTable" or "DataSet". Friend and public wrappers create their own
' ModelState so other classes can run a handler without the action dispatch. Several Friend
' overloads store the caller's privileges in m_UserPrivs before they delegate to the private
' overload that does the work.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business


Public Class TCOMain
    Inherits DAOBase


#Region "class overrides"
    ''' <summary>
    ''' Settings is Shared because an argument to MyBase.New cannot use instance members. The object
    ''' has not been built yet at that point.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the base configuration. It sets the action set and display title, takes the primary
    ''' sort field from the TCOSubMain view's SubscriberGUID rather than from TCOMain, and names the
    ''' insert/update and list displays.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim lr As New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.TCOMain, "Telephone Control Officer")
        lr.PrimarySortField = View.TCOSubMain.Fields.SubscriberGUID.ToString
        lr.SourceSchema = New CAIRS.Common.Schema.TCOMain
        lr.Displays.InsertUpdate = "SubscriberManager.InsertUpdate"
        lr.Displays.List = "SubscriberManager.List"
        Return lr
    End Function

    ''' <summary>
    ''' Matching is by exact, case-sensitive string. Any key not listed here goes to the base class.
    ''' A new custom action must be added as a case here, or the base class will receive it.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Dim lr_ActionKey As String = p_modelState.ActionKey
        Select Case lr_ActionKey
            Case "TCOMain.LIST.Accounts"
                GetAccountList(p_modelState)
            Case "TCOMain.LIST.Managers"
                ListManagingSubscribers(p_modelState)
            Case "TCOMain.UPDATE.Managers"
                UpdateManagingSubscribers(p_modelState)
            Case "TCOMain.LIST.Managed"
                ListManagedSubscribers(p_modelState)
            Case "TCOMain.RecordForOneTCOGroup"
                ' Before this key is dispatched, the caller must put a Guid under "GUID" in the
                ' HashTable.
                Do_RecordForOneTCOGroup(p_modelState)
            Case "TCOMain.TCOGroupDropdown"
                Do_TCOGroupDropdown(p_modelState)
            Case "TCOMain.LIST.NonAssignedTCOs"
                Do_GetTCOsNotAssignedToOrgAndAccountNumber(p_modelState)
            Case "TCOMain.LIST.GetVIP_TCO"
                Do_GetVIP_TCO(p_modelState)
            Case "TCOMain.LIST.ListTCOGroupInfoOnly"
                Do_ListTCOGroupInfoOnly(p_modelState)
            Case "TCOMain.LIST.Details"
                Do_ListDetails(p_modelState)
            Case "TCOMain.LIST.Assigned"
                Do_ListAssigned(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' This and the two other thin list handlers differ only in the display name. They pass no
    ''' additional fields and no order-by clause to the four-argument DoList.
    ''' </summary>
    Private Sub Do_ListDetails(p_modelState As ModelState)
        Me.DoList(p_modelState, "SubscriberManager.List.Details", Nothing, Nothing)
    End Sub

    Private Sub Do_ListAssigned(p_modelState As ModelState)
        Me.DoList(p_modelState, "SubscriberManager.List.Assigned", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only delegates, so the default list behaviour is entirely the base class's.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
    End Sub
#End Region


    Private Sub Do_ListTCOGroupInfoOnly(p_modelState As ModelState)
        Me.DoList(p_modelState, "SubscriberManager.List.GroupListOnly", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs the VIP query on a fresh ModelState and hands back whatever Do_GetVIP_TCO stored under
    ''' "DataTable".
    ''' </summary>
    Friend Function GetVipTcoForAnotherClass() As DataTable
        Dim lr_ModelState As New ModelState("TCOMain.LIST.GetVIP_TCO")
        Do_GetVIP_TCO(lr_ModelState)
        Return lr_ModelState.HashTable.Item("DataTable")
    End Function

    ''' <summary>
    ''' This overload leaves the result in the caller's ModelState under "DataTable" instead of
    ''' returning it.
    ''' </summary>
    Friend Sub GetVipTcoForAnotherClass(p_modelState As ModelState)
        Do_GetVIP_TCO(p_modelState)
    End Sub

    ''' <summary>
    ''' Selects every column of the TCO rows whose VIP_TCO equals True. Rows where the flag is False
    ''' or NULL are left out, which is the opposite of the dropdown filter.
    ''' </summary>
    Private Sub Do_GetVIP_TCO(p_modelState As Utilities.ModelState)
        Dim lr_Schema As New CAIRS.Common.Schema.TCOMain
        Dim lr_SearchItem As New Search.Item(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.VIP_TCO, False), "=", True, DbType.Boolean, "", Search.SimpleSqlFunctionType.None)
        Dim lr_DataTable As DataTable = DoSelectWithoutDisplay(lr_Schema.TableName, lr_SearchItem, True, Nothing, 0, "*", Nothing, False)
        p_modelState.HashTable.Item("DataTable") = lr_DataTable
    End Sub

    ''' <summary>
    ''' Uses a left outer join from TCO GUID to the billing association's TCOGuid, then keeps rows
    ''' whose association GUID IS NULL. The result is the TCOs that have no billing association row.
    ''' The result goes under "DataSet", not "DataTable", so callers must read that key.
    ''' </summary>
    Friend Sub Do_GetTCOsNotAssignedToOrgAndAccountNumber(p_modelState As Utilities.ModelState)
        Dim lr_Schema As New CAIRS.Common.Schema.TCOMain
        Dim lr_BillingAssocSchema As New ControlNumberBillingAssoc

        Dim lr_DataSet As DataSet
        Dim lr_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lr_CommandBuilder As New DAOHelper.DAOCommandBuilder(lr_DAOHelper)
        lr_CommandBuilder.AddRawSQLText("SELECT ")
        lr_CommandBuilder.AddRawSQLText(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.GUID, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Job_Title, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.BillingOrganization, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.AccountNumber, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.BillingOrganizationGuid, True))
        lr_CommandBuilder.AddRawSQLText(", ")
        lr_CommandBuilder.AddRawSQLText(lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.GUID, True))
        ' AddFromClause writes only the FROM keyword. The join text that follows supplies both
        ' tables and the ON condition.
        lr_CommandBuilder.AddFromClause()
        lr_CommandBuilder.AddRawSQLText(Utilities.ADOMod.SQLLeftOuterJoin(lr_Schema.TableName, lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.GUID, False), lr_BillingAssocSchema.TableName, lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.TCOGuid, False), True, Nothing))
        lr_CommandBuilder.AddWhereClause()
        lr_CommandBuilder.AddSQLExpression(lr_BillingAssocSchema.Fn(ControlNumberBillingAssoc.Fields.GUID, True), " IS ", DBNull.Value, DbType.Guid)
        Dim lr_Command As System.Data.Common.DbCommand = lr_CommandBuilder.BuildDbCommand(True)

        lr_DataSet = lr_DAOHelper.DB.ExecuteDataSet(lr_Command)

        p_modelState.HashTable.Item("DataSet") = lr_DataSet

    End Sub

    ''' <summary>
    ''' Public entry point for other classes. It returns the same DataSet that the TCOGroupDropdown
    ''' action stores.
    ''' </summary>
    Public Function HookToTCOGroupDropdown() As DataSet
        Dim lr_ModelState As New ModelState("TCOMain.TCOGroupDropdown")
        Do_TCOGroupDropdown(lr_ModelState)
        Return lr_ModelState.HashTable.Item("DataSet")

    End Function

    ''' <summary>
    ''' The returned DataSet holds two things. One is the raw non-VIP TCO table ordered by group
    ''' name. The other is a key/value dropdown table built from it and registered under the group
    ''' field name.
    ''' </summary>
    Private Sub Do_TCOGroupDropdown(p_modelState As Utilities.ModelState)
        Dim lr_Schema As New CAIRS.Common.Schema.TCOMain
        Dim lr_Ds As New DataSet()
        ' VIP_TCO = False alone would skip rows with a NULL flag, since NULL never equals
        ' False. The OR keeps those rows, so only groups flagged VIP are left out.
        Dim lr_SearchGroup As New Search.Group(Search.SearchOperator.[OR])
        Dim lr_Item As Search.Item 'need a filter


        lr_Item = New Search.Item(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.VIP_TCO, False), "=", False, DbType.Boolean, "", Search.SimpleSqlFunctionType.None)
        lr_SearchGroup.AddItemToSearch(lr_Item)
        lr_Item = New Search.Item(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.VIP_TCO, False), " IS ", DBNull.Value, DbType.Boolean, "", Search.SimpleSqlFunctionType.None)
        lr_SearchGroup.AddItemToSearch(lr_Item)

        Dim lr_DataTable As DataTable = DoSelectWithoutDisplay(lr_Schema.TableName, lr_SearchGroup, True, "ORDER BY " & lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False), 0, "*", Nothing, False, False)
        lr_Ds.Tables.Add(lr_DataTable)

        Dim lr_Dropdown As DataTable
        Dim lr_DropdownHelper As New CAIRS.Common.DropdownHelper()

        ' Keys are the TCO GUIDs typed as Guid, and values are the group names typed as String.
        ' For example, a row with GUID g1 and group "North" becomes the dropdown pair g1 →
        ' "North".
        lr_Dropdown = lr_DropdownHelper.BuildKeyValueDropdown(lr_DataTable, lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.GUID, False), GetType(Guid), lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False), GetType(String))
        lr_DropdownHelper.AddDropdownToDataset(lr_Ds, lr_Dropdown, lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False))

        p_modelState.HashTable.Item("DataSet") = lr_Ds
    End Sub


    ''' <summary>
    ''' Wraps the Guid in a new ModelState under "GUID" and returns the "DataTable" the handler
    ''' produces. The named argument binds the call to the Sub overload, whose parameter is
    ''' p_modelState.
    ''' </summary>
    Friend Function Do_RecordForOneTCOGroup(TCOGuid As Guid) As DataTable
        Dim modelState As New ModelState("TCOMain.RecordForOneTCOGroup")
        modelState.HashTable.Item("GUID") = TCOGuid
        Me.Do_RecordForOneTCOGroup(p_modelState:=modelState)
        Return modelState.HashTable.Item("DataTable")
    End Function

    ''' <summary>
    ''' Reads the Guid from "GUID" and selects all columns of the TCO rows with that GUID. The table
    ''' goes under "DataTable".
    ''' </summary>
    Private Sub Do_RecordForOneTCOGroup(p_modelState As ModelState)

        Dim lr_Schema As New CAIRS.Common.Schema.TCOMain
        Dim lr_GUID As Guid = p_modelState.HashTable.Item("GUID")
        ' The column is named by the literal "GUID", not through lr_Schema.Fn. A change to the
        ' schema's field name would not reach this filter.
        Dim lr_Item As New Search.Item("GUID", "=", lr_GUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim lr_DataTable As DataTable = DoSelectWithoutDisplay(lr_Schema.TableName, lr_Item, True, Nothing, 0, "*", Nothing, False)
        p_modelState.HashTable.Item("DataTable") = lr_DataTable

    End Sub

    ''' <summary>
    ''' The list comes from the "SubscriberManager.List.AccountList" display, built according to the
    ''' privileges currently held in m_UserPrivs.
    ''' </summary>
    Private Sub GetAccountList(p_ModelState As ModelState)
        Dim lr_DisplayBuilderHelper As New DisplayBuilderHelper
        Dim lr_Schema As New TCOOrgAccountView
        Dim lr_DataSet As DataSet = lr_DisplayBuilderHelper.BuildDisplayDataByUserPrivileges("SubscriberManager.List.AccountList", m_UserPrivs, CType(Nothing, String), Nothing, p_ModelState)
        p_ModelState.HashTable.Item("DataSet") = lr_DataSet
    End Sub

    Private Sub ListManagingSubscribers(p_modelState As ModelState)
        ' Passing Nothing for an enum parameter gives its zero-valued member. That member
        ' therefore picks the manager column.
        Me.ListManagingSubscribers_DoList(p_modelState, Nothing)
    End Sub
    ''' <summary>
    ''' Org name then account number is passed to DoList_OrderByClause as the default ordering. The
    ''' manager column chosen by managerField is added to the "Subscribers.List.WithAssoc" display
    ''' as an extra field.
    ''' </summary>
    Private Sub ListManagingSubscribers_DoList(p_modelState As ModelState, managerField As View.SubscriberManagerAssocList.AdditionalFields)
        Dim assocListSchema As New View.SubscriberManagerAssocList
        Dim orderby As String = DoList_OrderByClause(p_modelState, " ORDER BY " & assocListSchema.Fn(SubscriberMain.Fields.OrgName, False) & "," & assocListSchema.Fn(SubscriberMain.Fields.AccountNumber, False))
        Dim additionalFields As String = assocListSchema.FnAdditional(managerField)
        Me.DoList(p_modelState, "Subscribers.List.WithAssoc", additionalFields, orderby)
    End Sub

    ''' <summary>
    ''' For other classes. It sets the caller's privileges in m_UserPrivs and lets the caller choose
    ''' the manager column before running the shared list logic.
    ''' </summary>
    Friend Sub ListManagingSubscribers_DoList(p_modelState As ModelState, p_userPrivs As Privileges, managerField As View.SubscriberManagerAssocList.AdditionalFields)
        m_UserPrivs = p_userPrivs
        Me.ListManagingSubscribers_DoList(p_modelState, managerField)
    End Sub

    ''' <summary>
    ''' Follows the same ordering pattern as the managing list. It uses the SubscribersTCOResolved
    ''' view with the SubscriberManagerAssocGuid column added to the
    ''' "Subscribers.List.ListWithTCOGuid" display.
    ''' </summary>
    Private Sub ListManagedSubscribers(p_modelState As Unique.Utilities.ModelState)
        Dim resolvedSchema As New View.SubscribersTCOResolved
        Dim orderby As String = Me.DoList_OrderByClause(p_modelState, " ORDER BY " & resolvedSchema.Fn(CAIRS.Common.Schema.SubscriberMain.Fields.OrgName, False) & "," & resolvedSchema.Fn(CAIRS.Common.Schema.SubscriberMain.Fields.AccountNumber, False))
        Dim additionalList As String = resolvedSchema.FnAdditional(View.SubscribersTCOResolved.AdditionalFields.SubscriberManagerAssocGuid, False)
        Me.DoList(p_modelState, "Subscribers.List.ListWithTCOGuid", additionalList, orderby)
    End Sub

    Private Sub UpdateManagingSubscribers(p_modelState As Unique.Utilities.ModelState)
        Dim schTCOSub As New Schema.TCOSubscribers
        ' Uses the TCOSubscribers association schema. The manager column is the enum's zero-valued
        ' member, because Nothing is passed.
        Me.UpdateManagingSubscribers_DoUpdate(p_modelState, schTCOSub, Nothing)
    End Sub

    ''' <summary>
    ''' Lets another class supply its own privileges and any association schema that implements
    ''' ISchemaManagerAssoc.
    ''' </summary>
    Friend Sub UpdateManagingSubscribers_DoUpdate(p_modelState As Unique.Utilities.ModelState, p_userPrivs As Privileges, schTCOSub As Schema.ISchemaManagerAssoc, managerField As View.SubscriberManagerAssocList.AdditionalFields)
        m_UserPrivs = p_userPrivs
        Me.UpdateManagingSubscribers_DoUpdate(p_modelState, schTCOSub, managerField)
    End Sub

    ''' <summary>
    ''' Expects "DataSet" whose first table is an edited association list. Each row is copied into
    ''' an empty table shaped like the association schema. Rows in the Deleted state become deletes
    ''' of the matching stored pair. Any row not in the Deleted state stays in the new table as an
    ''' added row with a fresh key. The table is then saved, and subscribers from Added rows get a
    ''' registration email.
    ''' </summary>
    Private Sub UpdateManagingSubscribers_DoUpdate(p_modelState As Unique.Utilities.ModelState, schTCOSub As Schema.ISchemaManagerAssoc, managerField As View.SubscriberManagerAssocList.AdditionalFields)
        Dim assocListSchema As New Schema.View.SubscriberManagerAssocList

        Dim lr_DataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim lr_DataTable As DataTable = lr_DataSet.Tables(0)

        Dim lr_DefinitionTcoSub As Utilities.IClsDataDefinition
        ' The assignment needs schTCOSub to also implement IClsDataDefinition. A failed conversion
        ' is rethrown as an ArgumentException that names the offending type.
        Try
            lr_DefinitionTcoSub = schTCOSub
        Catch ex As Exception
            Throw New ArgumentException("Internal failure: " & schTCOSub.GetType.Name & " class must implement proper schema class interfaces", ex)
        End Try
        Dim lr_DataTableTcoSub As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(lr_DefinitionTcoSub, False, False)
        Dim ordCurrManagerGuid As Integer
        Dim ordCurrSubscriberGuid As Integer
        Dim ordNewSubscriberGuid As Integer
        Dim fnNewManagerGuid As String
        Dim ordNewManagerGuid As Integer
        Dim fnNewSubscriberGuid As String
        Dim ordNewSubscriberGuid2 As Integer

        ' Ordinals are resolved once, before the loop. Columns.Item returns Nothing for an unknown
        ' name, so a missing column surfaces here as a NullReferenceException.
        ordCurrManagerGuid = lr_DataTable.Columns.Item(assocListSchema.FnAdditional(managerField)).Ordinal
        ordCurrSubscriberGuid = lr_DataTable.Columns.Item(assocListSchema.Fn(Schema.SubscriberMain.Fields.GUID, False)).Ordinal
        ' ordNewSubscriberGuid indexes the association row's own key column (FnGuid).
        ' ordNewSubscriberGuid2 indexes the subscriber reference column.
        ordNewSubscriberGuid = lr_DataTableTcoSub.Columns.Item(schTCOSub.FnGuid).Ordinal
        fnNewManagerGuid = schTCOSub.FnManagerGuid
        ordNewManagerGuid = lr_DataTableTcoSub.Columns.Item(fnNewManagerGuid).Ordinal
        fnNewSubscriberGuid = schTCOSub.FnSubscriberGUID
        ordNewSubscriberGuid2 = lr_DataTableTcoSub.Columns.Item(fnNewSubscriberGuid).Ordinal

        ' Being a set, it records a subscriber only once even if several Added rows assign that
        ' subscriber.
        Dim lr_NewSubsBeingAssignedToTheseManagers As New HashSet(Of Guid)

        Dim lr_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lr_Command As System.Data.Common.DbCommand = Nothing
        For Each lr_Row As DataRow In lr_DataTable.Rows
            Dim lr_NewRow As DataRow = lr_DataTableTcoSub.NewRow
            ' This is a provisional key for an insert. For deleted pairs found in the database, it
            ' is replaced below by the stored key.
            lr_NewRow.Item(ordNewSubscriberGuid) = Guid.NewGuid
            Dim lr_V As DataRowVersion
            ' A Deleted row throws if its Current version is read, so its Original values are
            ' used.
            If lr_Row.RowState = DataRowState.Deleted Then
                lr_V = DataRowVersion.Original
            Else
                lr_V = DataRowVersion.Current
            End If
            Dim lr_ManagerGuid As Guid = GuidHelper.ObjectToGuid(lr_Row.Item(ordCurrManagerGuid, lr_V))
            Dim lr_SubscriberGuid As Guid = GuidHelper.ObjectToGuid(lr_Row.Item(ordCurrSubscriberGuid, lr_V))

            lr_NewRow.Item(ordNewManagerGuid) = lr_ManagerGuid
            lr_NewRow.Item(ordNewSubscriberGuid2) = lr_SubscriberGuid
            lr_DataTableTcoSub.Rows.Add(lr_NewRow)

            If lr_Row.RowState = DataRowState.Deleted Then
                'need to find out if the record was already created in the table. 
                'If so, need to set the guid of lr_newrow

                If lr_Command Is Nothing Then
                    Dim lr_Group As New Search.Group(Search.SearchOperator.[AND])
                    Dim lr_Item As Search.Item
                    lr_Item = New Search.Item(fnNewManagerGuid, "=", lr_ManagerGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    lr_Group.AddItemToSearch(lr_Item)
                    lr_Item = New Search.Item(fnNewSubscriberGuid, "=", lr_SubscriberGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    lr_Group.AddItemToSearch(lr_Item)

                    Dim lr_DAOCommandBuilder As New DAOHelper.DAOCommandBuilder(lr_DAOHelper)
                    lr_DAOCommandBuilder.AddRawSQLText("SELECT ")
                    lr_DAOCommandBuilder.AddRawSQLText(schTCOSub.FnGuid)
                    lr_DAOCommandBuilder.AddRawSQLText(" FROM ")
                    lr_DAOCommandBuilder.AddRawSQLText(lr_DefinitionTcoSub.TableOrViewName)
                    lr_DAOCommandBuilder.AddWhereClauseFromSearchGroup(lr_Group, True)
                    lr_Command = lr_DAOCommandBuilder.BuildDbCommand(True)
                Else
                    ' The command is built on the first deleted row. Later deleted rows only
                    ' reassign its parameters, which relies on the builder having created the
                    ' manager parameter first and the subscriber parameter second.
                    lr_Command.Parameters.Item(0).Value = lr_ManagerGuid
                    lr_Command.Parameters.Item(1).Value = lr_SubscriberGuid
                End If

                Dim lr_ExecuteScalar As Object = lr_DAOHelper.DB.ExecuteScalar(lr_Command)
                ' No stored key means the pair was never saved. The placeholder row is dropped, so
                ' nothing is inserted or deleted for it.
                If GuidHelper.IsGuidValueEmpty(lr_ExecuteScalar) Then
                    lr_DataTableTcoSub.Rows.Remove(lr_NewRow)
                Else
                    ' Takes the stored key. AcceptChanges makes the row Unchanged first, because
                    ' calling Delete on an Added row removes it outright instead of marking it
                    ' Deleted.
                    lr_NewRow.Item(ordNewSubscriberGuid) = lr_ExecuteScalar
                    lr_NewRow.AcceptChanges()
                    lr_NewRow.Delete()
                End If
            ElseIf lr_Row.RowState = DataRowState.Added Then
                ' Only Added rows count as new assignments for the email.
                lr_NewSubsBeingAssignedToTheseManagers.Add(lr_SubscriberGuid)
            End If
        Next

        ' UpdateDataTable receives the built table with a SELECT * over the association table. The
        ' row states set in the loop are what separate inserts from deletes.
        Dim lr_DAOCommandBuilder2 As New DAOHelper.DAOCommandBuilder(lr_DAOHelper)
        lr_DAOCommandBuilder2.AddRawSQLText("SELECT * FROM ")
        lr_DAOCommandBuilder2.AddRawSQLText(lr_DefinitionTcoSub.TableOrViewName)
        Dim lr_Command2 As System.Data.Common.DbCommand = lr_DAOCommandBuilder2.BuildDbCommand(True)
        Dim lr_NumUpdatedRecords As Integer = lr_DAOHelper.UpdateDataTable(lr_DataTableTcoSub, lr_Command2)

        ' The email is sent only after the save, and only when at least one subscriber was newly
        ' assigned.
        If lr_NewSubsBeingAssignedToTheseManagers.Count > 0 Then
            Dim lr_Email As New EmailWorkOrder
            Dim lr_GuidEmailToChange As Guid

            lr_Email.NewPortalRegistrationAuthorizedEmail(p_modelState, lr_NewSubsBeingAssignedToTheseManagers, lr_GuidEmailToChange)
        End If

    End Sub

    ''' <summary>
    ''' Returns the TCO rows whose requested quantity is neither NULL nor 0. Negative quantities
    ''' pass, since the test is &lt;&gt; 0. With a TCOGuid, the result is limited to that TCO
    ''' whatever its VIP flag. Without one, VIP rows are excluded. Example: a VIP TCO with quantity
    ''' 5 appears only when its own Guid is passed.
    ''' </summary>
    Public Function GetTCOAndNumberOfControlNumbersToCreate(Optional TCOGuid As Guid? = Nothing) As DataTable
        Dim lr_Schema As New CAIRS.Common.Schema.TCOMain
        Dim fn1 As String = lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Control_Number_Qty_Requested, False)
        Dim fn2 As String = lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False)
        Dim dt As DataTable

        Dim ds As DataSet
        Dim lr_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lr_CommandBuilder As New DAOHelper.DAOCommandBuilder(lr_DAOHelper)
        lr_CommandBuilder.AddRawSQLText("SELECT * ")
        lr_CommandBuilder.AddFromClause()
        lr_CommandBuilder.AddRawSQLText(lr_Schema.TableName)
        lr_CommandBuilder.AddRawSQLText(" WHERE (")
        lr_CommandBuilder.AddSQLExpression(fn1, " IS NOT ", DBNull.Value, DbType.Int32)
        lr_CommandBuilder.AddAndClause()
        lr_CommandBuilder.AddSQLExpression(fn1, "<>", 0, DbType.Int32)
        lr_CommandBuilder.AddRawSQLText(")")
        If TCOGuid.HasValue Then
            lr_CommandBuilder.AddAndClause()
            lr_CommandBuilder.AddSQLExpression(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.GUID, False), "=", TCOGuid.Value, DbType.Guid)
        Else
            lr_CommandBuilder.AddAndClause()
            ' These parentheses matter because AND binds tighter than OR. Without them, every row
            ' whose VIP_TCO is NULL would be returned, including those with a zero or NULL
            ' quantity.
            lr_CommandBuilder.AddRawSQLText("(")
            lr_CommandBuilder.AddSQLExpression(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.VIP_TCO, False), "=", False, DbType.Boolean)
            lr_CommandBuilder.AddOrClause()
            lr_CommandBuilder.AddSQLExpression(lr_Schema.Fn(CAIRS.Common.Schema.TCOMain.Fields.VIP_TCO, False), " IS ", DBNull.Value, DbType.Boolean)
            lr_CommandBuilder.AddRawSQLText(")")
        End If
        Dim lr_Command As System.Data.Common.DbCommand = lr_CommandBuilder.BuildDbCommand(True)

        ds = lr_DAOHelper.DB.ExecuteDataSet(lr_Command)
        ' The first table is renamed so it can be fetched by the schema's table name on the next
        ' line.
        ds.Tables(0).TableName = lr_Schema.TableName
        dt = ds.Tables(lr_Schema.TableName)
        Return dt
    End Function

End Class
