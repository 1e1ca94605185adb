' Handles data access for hunt groups. Create, update and delete take the transaction and
' connection from the model state and then defer to the base class. Two custom action keys build
' read-only DataSets, and both filter on a switch GUID read from the model state's "GUID" entry.
' The tree listing loads the groups first, then loads their members with a nested query and links
' the two tables with a DataRelation. HuntGroupsBySwitch runs a standard list request through
' ProcessRequest and turns the result into a Hashtable that maps each group name to its GUID.
Imports System.Collections
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business
Imports Unique.Utilities
Imports Unique.Utilities.Search

' Manages the HuntGroup (Pilot) -specific rules, etc.
Public Class HuntGroup
       Inherits DAOBase

       ''' <summary>
       ''' Names given to the filled DataTables. The relation in Do_ListTreeWithMembers and the loop
       ''' in HuntGroupsBySwitch look tables up by these names, so the renames after each Fill must
       ''' match them.
       ''' </summary>
       Private Const HUNT_GROUP_TABLE As String = "SwitchHuntGroup"
       Private Const HUNT_GROUPMEM_TABLE As String = "SwitchHuntGroupMember"
       ''' <summary>
       ''' Name of the DataRelation that ties each group row to its member rows in the tree result.
       ''' </summary>
       Private Const HUNT_GROUPMEM_RELNAME As String = "Relate"

       Sub New()
           MyBase.New(Settings)
       End Sub

#Region "Basic Structures"
       ''' <summary>
       ''' Builds the base-class configuration: the action set, the data name, the source schema and
       ''' the display names. The list display reuses the insert/update display name.
       ''' </summary>
       Private Shared Function Settings() As DAOBase.DAOBaseHelper
           Dim ht As New DAOBase.DAOBaseHelper(New Actions.HuntGroup, "HuntGroup")
           ht.SourceSchema = New Schema.SwitchHuntGroup

           ht.Displays.InsertUpdate = "HuntGroup.InsertUpdate"
           ht.Displays.List = "HuntGroup.InsertUpdate"

           Return ht
       End Function

       ''' <summary>
       ''' The transaction and connection are copied from the model state before delegating, so the
       ''' base delete can use the caller's transaction and connection rather than its own.
       ''' </summary>
       Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
           Transaction = p_ModelState.HashTable("DBTransaction")
           Connection = p_ModelState.HashTable("DBConnection")

           MyBase.DoDelete(p_ModelState)
       End Sub

       Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
           Transaction = p_modelState.HashTable("DBTransaction")
           Connection = p_modelState.HashTable("DBConnection")
           MyBase.DoInsert(p_modelState)
       End Sub

       ''' <summary>
       ''' Update goes through DoUpdate_UpdateData with True instead of the base DoUpdate, after the
       ''' same transaction and connection hand-off as insert and delete.
       ''' </summary>
       Protected Overrides Sub DoUpdate(p_modelState As ModelState)
           Transaction = p_modelState.HashTable("DBTransaction")
           Connection = p_modelState.HashTable("DBConnection")
           MyBase.DoUpdate_UpdateData(p_modelState, True)
       End Sub


       ''' <summary>
       ''' Only the two tree and member-search keys are handled here. Any other key falls through to
       ''' the base class.
       ''' </summary>
       Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
           Select Case p_modelState.ActionKey
               Case "HuntGroup.LIST.AsTreeWithMember"
                   Do_ListTreeWithMembers(p_modelState)
               Case "HuntGroup.LIST.FindGroupByMember"
                   Do_FindGroupWithMember(p_modelState)
               Case Else
                   MyBase.ManageCustomActionKey(p_modelState)
           End Select
       End Sub


       ''' <summary>
       ''' The result holds the groups table and the member table, joined by the Relate relation.
       ''' The member query uses IN over the group GUIDs of the same switch and orders the members
       ''' by Position. Example: if switch S has groups G1 and G2, the members of both are loaded,
       ''' and each G1 row's child rows are the members whose DirectoryHuntGroupGUID is G1.
       ''' </summary>
       Friend Sub Do_ListTreeWithMembers(ByVal p_modelState As ModelState)
           Dim ds As DataSet = GetHuntGroups(p_modelState)
           Dim switchGuid As Guid = p_modelState.HashTable.Item("GUID")
           Dim da As DbDataAdapter
           ' The DAOHelper, built with three Nothing arguments, supplies the adapter and the
           ' command builder. The connection is created separately and attached to the select
           ' command before Fill.
           Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
           Dim grpMem As New SwitchHuntGroupMemberView, grp As New SwitchHuntGroupView, dsGrpMem As New DataSet
           da = dbHelper.GetAdapterWithCommandBuilder
           Dim cnn As DbConnection = dbHelper.DB.CreateConnection
           Dim dcb As New DAOHelper.DAOCommandBuilder(dbHelper)
           dcb.AddRawSQLText("SELECT * From " & grpMem.ViewName)
           dcb.AddRawSQLText(" WHERE ")
           dcb.AddRawSQLText(grpMem.Fn(SwitchHuntGroupMemberView.Fields.DirectoryHuntGroupGUID))
           dcb.AddRawSQLText(" IN ( ")
           dcb.AddRawSQLText("SELECT " & grp.Fn(SwitchHuntGroupView.Fields.GUID) & " From " & grp.ViewName)
           dcb.AddRawSQLText(" WHERE ")
           ' The switch GUID is passed to AddSQLExpression with DbType.Guid, while the view and
           ' field names are joined in as raw text.
           dcb.AddSQLExpression(grp.Fn(SwitchHuntGroupView.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
           dcb.AddRawSQLText(" )")
           dcb.AddRawSQLText(" Order By " & grpMem.Fn(SwitchHuntGroupMemberView.Fields.Position))
           da.SelectCommand = dcb.BuildDbCommand
           da.SelectCommand.Connection = cnn
           da.Fill(dsGrpMem)
           dsGrpMem.Tables(0).TableName = HUNT_GROUPMEM_TABLE
           If dsGrpMem.Tables.Count > 0 Then
               ' Copy is needed because a DataTable can belong to only one DataSet at a time.
               ds.Tables.Add(dsGrpMem.Tables(HUNT_GROUPMEM_TABLE).Copy)
               ' Adding a DataRelation creates constraints by default, so every member's
               ' DirectoryHuntGroupGUID must match a loaded group GUID. Both queries filter on the
               ' same switch, which keeps the two sets aligned.
               ds.Relations.Add(HUNT_GROUPMEM_RELNAME, ds.Tables(HUNT_GROUP_TABLE).Columns(grp.Fn(SwitchHuntGroupView.Fields.GUID)), ds.Tables(HUNT_GROUPMEM_TABLE).Columns(grpMem.Fn(SwitchHuntGroupMemberView.Fields.DirectoryHuntGroupGUID)))
           End If
           p_modelState.HashTable.Add("DataSet", ds)

       End Sub

       ''' <summary>
       ''' Loads every hunt group of the switch, ordered by the Hunt_Group_Member field. The single
       ''' result table is renamed SwitchHuntGroup so the tree method can add members and relate
       ''' them to it.
       ''' </summary>
       Private Function GetHuntGroups(p_modelState As ModelState) As DataSet
           Dim ds As New DataSet
           Dim switchGuid As Guid = p_modelState.HashTable.Item("GUID")
           Dim da As DbDataAdapter
           Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
           Dim grp As New SwitchHuntGroupView
           da = dbHelper.GetAdapterWithCommandBuilder
           Dim cnn As DbConnection = dbHelper.DB.CreateConnection
           Dim dcb As New DAOHelper.DAOCommandBuilder(dbHelper)
           dcb.AddRawSQLText("SELECT * From " & grp.ViewName)
           dcb.AddRawSQLText(" WHERE ")
           dcb.AddSQLExpression(grp.Fn(SwitchHuntGroupView.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
           dcb.AddRawSQLText(" Order By " & grp.Fn(SwitchHuntGroupView.Fields.Hunt_Group_Member))
           da.SelectCommand = dcb.BuildDbCommand
           da.SelectCommand.Connection = cnn
           da.Fill(ds)
           ds.Tables(0).TableName = HUNT_GROUP_TABLE

           Return ds
       End Function


       Private Function DeleteRecordFromSwitch(ByVal p_ModelState As ModelState) As Boolean
           Dim doSwitchRequest As New SwitchRequest
           Dim alreadyInserted As Boolean = False
           p_ModelState.HashTable.Add("SwitchGUID", CType(p_ModelState.HashTable.Item("SwitchGUID"), Guid))
           p_ModelState.HashTable.Add("SwitchScriptDataRowState", SwitchScriptTableAssoc.DataRowState.Deleted)
           Dim modelDS As DataSet = p_ModelState.HashTable.Item("DataSet")

           If doSwitchRequest.ToSwitch(p_ModelState, m_UserPrivs) Then
               p_ModelState.HashTable.Add("ReturnValue", True)
           Else
               Throw New UniqueException("An attempt to write a delete request to wopr for " & m_settings.NameOfData & "  failed.")
           End If

       End Function

       'The only way this should be able to delete is if it's via the original record with GUID OR with DataSet and SwitchGuid plus a DataRowState.Deleted
       Private Sub DoDelete_CheckForCorrectData(ByVal p_modelstate As ModelState)
           If SystemSettings.Use_Wopr() And m_settings.SelectedOption = DAOBaseHelper.Options.GoToSwitch Then
               If Not p_modelstate.HashTable.Contains("DataSet") Then Throw New UniqueException("A dataset using the Common.StateItems.DataSet key is required trying to delete a switch item that goes to wopr!")
               If Not p_modelstate.HashTable.Contains("SwitchGUID") Then Throw New UniqueException("A switch guid using the StateItems.SwitchGUID key is required when writing a request to wopr!")
               If Not p_modelstate.HashTable.Contains("SwitchScriptDataRowState") Then Throw New UniqueException("A switch rowState using the StateItems.SwitchScriptDataRowState key is required when writing a request to wopr!")
           End If

           If Not p_modelstate.HashTable.Contains("GUID") Then Throw New UniqueException("A Common.StateItems.GUID key is required when deleting a record!")
       End Sub
#End Region

#Region "Insert"

       ''' <summary>
       ''' Builds the insert display for the current user's privileges, passing the Parent_GUID
       ''' entry through BuildDropDownSearchGroup. The result replaces the model state's DataSet
       ''' entry.
       ''' </summary>
       Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
           Dim dbh As New DisplayBuilderHelper
           Dim stationGUID = p_modelState.HashTable.Item("Parent_GUID")
           Dim ds As DataSet = dbh.BuildDisplaySchemaByUserPrivileges(p_modelState, m_settings.Displays.InsertUpdate, m_UserPrivs, BuildDropDownSearchGroup(stationGUID))
           p_modelState.HashTable.Item("DataSet") = ds
       End Sub

       ''Select Huntgroup requires a specialized select display. 
       Protected Overrides Sub DoSelect(p_modelState As ModelState)
           ' The GUID entry is read through ToString, so it may hold either a Guid or its string
           ' form. A missing entry throws here.
           Dim recordGuid = New Guid(p_modelState.HashTable.Item("GUID").ToString)
           Dim huntGroupGUID = p_modelState.HashTable.Item("Parent_GUID")
           Dim dbh As New DisplayBuilderHelper
           ' Uses the dedicated HuntGroup.Select display and loads the record whose GUID column
           ' matches recordGuid.
           Dim ds = dbh.BuildDisplayDataByUserPrivileges("HuntGroup.Select", m_UserPrivs, recordGuid, "GUID", BuildDropDownSearchGroup(huntGroupGUID))
           p_modelState.HashTable.Item("DataSet") = ds
       End Sub

       Private Function BuildDropDownSearchGroup(switchGUID As Guid) As Search.Group
           Dim groupS As Search.Group = Nothing
           Return groupS
       End Function
#End Region

#Region "CustomActionKey"
       'This is different because the member is a path from the member to the stationGUID
       Private Sub Do_FindGroupWithMember(ByVal p_modelState As ModelState)
           ' Returns the GUID and name of each hunt group on the switch that has a member whose
           ' Hunt_Group_Member text contains the Exten value, ordered by group name. The join
           ' matches the member view's DirectoryLineGUID against the group table's GUID.
           Dim ds As New DataSet
           Dim switchGuid As Guid = p_modelState.HashTable.Item("GUID")
           ' A missing Exten entry throws on ToString before any query is built.
           Dim exten As String = p_modelState.HashTable.Item("Exten").ToString
           Dim da As DbDataAdapter
           Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
           Dim grpMem As New Schema.SwitchHuntGroup, grp As New View.SwitchHuntGroupMemberView
           da = dbHelper.GetAdapterWithCommandBuilder
           Dim cnn As DbConnection = dbHelper.DB.CreateConnection
           Dim dcb As New DAOHelper.DAOCommandBuilder(dbHelper)
           dcb.AddRawSQLText("SELECT " & grpMem.Fn(Schema.SwitchHuntGroup.Fields.GUID, True) & "," & grpMem.Fn(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name, True))
           dcb.AddRawSQLText(" FROM " & grp.ViewName & " INNER JOIN ")
           dcb.AddRawSQLText(grpMem.TableName & " ON " & grp.Fn(SwitchHuntGroupMemberView.Fields.DirectoryLineGUID) & " = " & grpMem.Fn(Schema.SwitchHuntGroup.Fields.GUID, True))
           dcb.AddRawSQLText(" WHERE ")
           dcb.AddSQLExpression(grpMem.Fn(Schema.SwitchHuntGroup.Fields.SwitchGUID, False), "=", switchGuid, DbType.Guid)
           dcb.AddRawSQLText(" AND ")
           ' The value is wrapped in wildcards. For example, Exten "201" becomes "%201%", which
           ' matches members 201, 1201 and 2010 alike.
           dcb.AddSQLExpression(grp.Fn(SwitchHuntGroupMemberView.Fields.Hunt_Group_Member), " LIKE ", "%" & exten & "%", DbType.String)
           dcb.AddRawSQLText(" Order By " & grpMem.Fn(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name, False))
           da.SelectCommand = dcb.BuildDbCommand
           da.SelectCommand.Connection = cnn
           da.Fill(ds)
           ds.Tables(0).TableName = HUNT_GROUP_TABLE
           p_modelState.HashTable.Add("DataSet", ds)

       End Sub
#End Region
#Region "ChildLists"
       ''' <summary>
       ''' Runs an ordinary HuntGroup.LIST request filtered on SwitchGUID, then maps each row's
       ''' Hunt_Group_Name to its GUID. A missing DataSet gives an empty Hashtable. Because
       ''' Hashtable.Add rejects duplicate keys, two groups on one switch with the same name raise
       ''' an exception.
       ''' </summary>
       Public Function HuntGroupsBySwitch(ByVal switchGuid As Guid, p_userPrivs As Common.Privileges) As Hashtable
           Dim ms As New ModelState("HuntGroup.LIST")
           Dim switchGuidSearchGroup As New Search.Group
           switchGuidSearchGroup.AddItemToSearch(New Search.Item(Schema.SwitchHuntGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid))
           ms.HashTable.Add("SearchController_SearchGroup", switchGuidSearchGroup)
           ProcessRequest(ms, p_userPrivs)
           Dim ds As DataSet = ms.HashTable("DataSet")
           If ds Is Nothing Then
               Return New Hashtable
           Else
               Dim ht As New Hashtable
               For x As Integer = 0 To ds.Tables(HUNT_GROUP_TABLE).Rows.Count - 1
                   ht.Add(ds.Tables(HUNT_GROUP_TABLE).Rows(x).Item(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString), ds.Tables(HUNT_GROUP_TABLE).Rows(x).Item(Schema.SwitchHuntGroup.Fields.GUID.ToString))
               Next
               Return ht
           End If
       End Function
#End Region

   End Class
