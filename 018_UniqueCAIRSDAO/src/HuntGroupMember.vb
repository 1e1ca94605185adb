' Handles data access for hunt group members and reconciles them with switch data. Insert, update
' and delete take the transaction and connection from the model state and defer to the base class.
' Two custom action keys select members by number or run a sync. The sync reads rows from
' SwitchSync and sends each one, by its Record_State, to an insert, a delete or an update issued
' as a new ModelState through ProcessRequest. Each row is then marked in sync or in error. When a
' member delete leaves its hunt group with no members, the group row is deleted as well.
Imports System.Collections
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DAO.DAOHelper
Imports Unique.Utilities
Imports Unique.Utilities.Extensions
Imports Unique.Utilities.Search

' Manages the HuntGroupMember-specific rules, etc.
Public Class HuntGroupMember
       Inherits DAOBase

       Sub New()
           MyBase.New(Settings)

       End Sub

       ''' <summary>
       ''' Chains to the parameterless constructor so the base settings are applied first, then
       ''' stores the caller's privileges for the requests this instance issues.
       ''' </summary>
       Sub New(ByVal privileges As Common.Privileges)
           Me.New()
           m_UserPrivs = privileges
       End Sub
#Region "BaseModelInfo"
       ''' <summary>
       ''' Registers the member action set, the schema and the displays. The list display and the
       ''' insert/update display share one name.
       ''' </summary>
       Private Shared Function Settings() As DAOBase.DAOBaseHelper
           Dim ht As New DAOBase.DAOBaseHelper(New Actions.HuntGroupMember, "HuntGroupMember")
           ht.SourceSchema = New Schema.SwitchHuntGroupMember

           ht.Displays.InsertUpdate = "HuntGroupMember.InsertUpdate"
           ht.Displays.List = "HuntGroupMember.InsertUpdate"
           Return ht
       End Function

       ''' <summary>
       ''' Works in two modes. With a GUID entry, it loads members whose Member or SetButtonGUID
       ''' equals that GUID and replaces the DataSet entry. Without one, it adds one ORed Member
       ''' condition per DirectoryLine row and appends the result tables to the caller's DataSet.
       ''' Example: three DirectoryLine rows give Member = g1 OR g2 OR g3.
       ''' </summary>
       Private Sub DoSelectByNumber(ByVal p_modelState As ModelState)
           Dim numbers As New Search.Group(Search.SearchOperator.[OR])
           If p_modelState.HashTable.ContainsKey("GUID") Then
               numbers.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchHuntGroupMember.Fields.Member.ToString, "=", p_modelState.HashTable.Item("GUID"), DbType.Guid))
               ' The set window (MultilineHuntManagement.Load) looks its member up by the set's button.
               numbers.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchHuntGroupMember.Fields.SetButtonGUID.ToString, "=", p_modelState.HashTable.Item("GUID"), DbType.Guid))
               Dim dbh = New DisplayBuilderHelper
               Dim ds = dbh.BuildDisplayDataByUserPrivileges("HuntGroupMember.Select", m_UserPrivs, numbers)
               p_modelState.HashTable.Item("DataSet") = ds
           Else
               Dim modelDS As DataSet = p_modelState.HashTable.Item("DataSet")
               For Each dr As DataRow In modelDS.Tables("DirectoryLine").Rows
                   numbers.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchHuntGroupMember.Fields.Member.ToString, "=", dr.Item(Common.Schema.DirectoryLine.Fields.GUID.ToString), DbType.Guid))
               Next
               Dim dbh = New DisplayBuilderHelper
               Dim ds = dbh.BuildDisplayDataByUserPrivileges("HuntGroupMember.Select", m_UserPrivs, numbers)
               For Each dt As DataTable In ds.Tables
                   ' Each table is copied because it already belongs to ds. Adding a table whose
                   ' name already exists in modelDS throws.
                   modelDS.Tables.Add(dt.Copy)
               Next
           End If

       End Sub

       'Generic commands here. 
       Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
           ' Only the by-number select and the sync are handled here. Other keys go to the base
           ' class.
           Select Case p_modelState.ActionKey
               Case "HuntGroupMember.SELECT.ByNumber"
                   DoSelectByNumber(p_modelState)
               Case "HuntGroupMember.UPDATE.PerformSync"
                   Do_PerformSync(p_modelState, m_UserPrivs)
               Case Else
                   MyBase.ManageCustomActionKey(p_modelState)
           End Select
       End Sub

       Protected Overrides Sub DoInsert(p_modelState As ModelState)
           Transaction = p_modelState.HashTable("DBTransaction")
           Connection = p_modelState.HashTable("DBConnection")
           MyBase.DoInsert(p_modelState)
       End Sub

       Protected Overrides Sub DoUpdate(p_modelState As ModelState)
           Transaction = p_modelState.HashTable("DBTransaction")
           Connection = p_modelState.HashTable("DBConnection")
           MyBase.DoUpdate_UpdateData(p_modelState, True)
       End Sub

       Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
           Transaction = p_ModelState.HashTable("DBTransaction")
           Connection = p_ModelState.HashTable("DBConnection")
           Dim ds As DataSet = p_ModelState.HashTable("DataSet")
           MyBase.DoDelete(p_ModelState)
       End Sub

       Private Sub Renumber(modState As ModelState, huntGroupGuid As Guid, ByVal position As Integer)
       End Sub

#End Region
#Region "PerformSync"

       ''' <summary>
       ''' GUID and SwitchGUID must both be present, or an exception is thrown before any work
       ''' starts. RecordsToSync defaults to MismatchedOnly unless the model state supplies a value.
       ''' Each row runs in its own Try, so a failure marks only that row as an error and the loop
       ''' continues.
       ''' </summary>
       Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Common.Privileges)
           If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
           If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")

           Dim recordsView As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.MismatchedOnly
           If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then recordsView = p_modelState.HashTable("SwitchDataSync.RecordsToSync")
           Dim modelCustomerGUID As Guid = p_modelState.HashTable.Item("GUID")
           m_UserPrivs = p_userPrivs
           'we need the records to sync from the SwitchSync.  Everything will be handled in the SwitchSync.
           Dim dt As DataTable = SwitchSync.GetRecordsToSync(modelCustomerGUID, "HuntGroupMemberDataSync", "GUID", recordsView)
           'Switch Sync gives me a collection of columns I need to find what I need to insert, delete or update.  I don't need a whole lot of information to do my job.
           Dim switchGuid As Guid = p_modelState.HashTable.Item("SwitchGUID")

           Dim isSwitchSynchAutoUpdate As Boolean
           If p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
               isSwitchSynchAutoUpdate = p_modelState.HashTable("SwitchDataSync.AutoUpdate")
           End If
           For i As Integer = 0 To dt.Rows.Count - 1
               Try
                   ' A Record_State other than 1, 2 or 3 matches no case, and the row is still
                   ' marked in sync.
                   Select Case CInt(dt.Rows(i).Item("Record_State"))
                       Case 2 'Record is not in CAIRS
                           DoNotInCAIRS(dt.Rows(i))
                       Case 3 'record is not in switch.
                           DoNotInSwitch(dt.Rows(i))
                       Case 1 'Is out of sync
                           DoOutOfSync(dt.Rows(i))
                   End Select
                   ' This is reached only if the branch above finished. An exception skips it and
                   ' goes to the error path instead.
                   SwitchSync.SetRecordToInSync(dt.Rows(i).Item("GUID"), "HuntGroupMemberDataSync")
               Catch ex As Exception
                   Dim errorMessage As String
                   ' Any existing Status is kept in front of the exception text. For example,
                   ' Status "mismatch" and message "x" give "mismatch;EXCEPTION: x", while a
                   ' DBNull status gives "EXCEPTION: x".
                   If dt.Rows(i).Item("Status") Is DBNull.Value Then
                       errorMessage = "EXCEPTION: " & ex.Message
                   Else
                       errorMessage = dt.Rows(i).Item("Status").ToString & ";EXCEPTION: " & ex.Message
                   End If
                   SwitchSync.SetRecordToError(dt.Rows(i).Item("GUID"), "HuntGroupMemberDataSync", errorMessage)
               End Try
           Next
       End Sub

       'In the case that the record is "Not in the dbPort" just insert it. 
       Private Sub DoNotInCAIRS(ByVal record As DataRow)
           ' Builds a one-row table shaped like the member schema by copying each column from the
           ' sync record, then inserts it through a HuntGroupMember.INSERT request. The record
           ' must have a column for every schema column.
           Dim switchSchema As New Schema.SwitchHuntGroupMember
           Dim switchnumDT As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(switchSchema, False, False)

           Dim ndr As DataRow = switchnumDT.NewRow
           For i As Integer = 0 To switchnumDT.Columns.Count - 1
               Dim columnName As String = switchnumDT.Columns(i).ColumnName
               ' The key is remapped: the schema's GUID column takes its value from the record
               ' column named after the schema table plus "GUID".
               If columnName = "GUID" Then columnName = switchSchema.TableName & "GUID"
               ndr.Item(i) = record.Item(columnName)
           Next
           switchnumDT.Rows.Add(ndr)

           Dim switchnumDS As New DataSet
           switchnumDS.Tables.Add(switchnumDT)
           Dim modState As New ModelState("HuntGroupMember.INSERT")
           modState.HashTable.Add("DataSet", switchnumDS)
           ProcessRequest(modState, m_UserPrivs)
       End Sub

       'In the case that the Record is Not in The switch, we should delete it. 
       Private Sub DoNotInSwitch(ByVal record As DataRow)
           'get columnValuesFromTheRecord
           Dim huntGroupMemberGuid As Guid = record("SwitchHuntGroupMemberGUID_CAIRS")
           ' Both GUIDs come from the columns with the _CAIRS suffix. The member is deleted first
           ' and its group is checked afterwards.
           Dim huntGroupGuid As Guid = record(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString & "_CAIRS")

           Dim modelState As New ModelState("HuntGroupMember.DELETE")
           modelState.HashTable.Add("GUID", huntGroupMemberGuid)
           ProcessRequest(modelState, m_UserPrivs)
           FindHuntGroupMembersToHuntGroup(huntGroupGuid)
       End Sub

       ''' <summary>
       ''' Runs after the member delete, so the count covers only the remaining members. Zero rows
       ''' leads to deleting the SwitchHuntGroup row itself.
       ''' </summary>
       Private Sub FindHuntGroupMembersToHuntGroup(pilotGUID As Guid)
           'get the hunt group
           'then if there are no more hunt group members, delete the hunt group. 
           Dim huntMemberTable As DataTable = DoListByGroup(pilotGUID)
           If huntMemberTable.Rows.Count = 0 Then
               DeleteSwitchHuntGroup_GUID(pilotGUID)
           End If
       End Sub

       ''' <summary>
       ''' Issues a direct DELETE by GUID on the group table, outside ProcessRequest. Any failure is
       ''' rethrown wrapped with the GUID in the message, and Do_PerformSync then records that
       ''' message as the row's error.
       ''' </summary>
       Private Sub DeleteSwitchHuntGroup_GUID(switchHuntGroupGUID As Guid)
           Try
               Dim affectedRows As Integer
               Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
               Dim dbConnection As DbConnection = doHelper.DB.CreateConnection()
               Dim cmd As DbCommand = DeleteSwitchHuntGroup_GUIDCommand(doHelper, switchHuntGroupGUID)
               affectedRows = doHelper.DB.ExecuteNonQuery(cmd)
           Catch ex As Exception
               Throw New Exception("Error in DeleteSwitchHuntGroup_GUID, " & switchHuntGroupGUID.ToString, ex)
           End Try
       End Sub

       ''' <summary>
       ''' Builds DELETE FROM on the SwitchHuntGroup schema's table, with the GUID given as a
       ''' DbType.Guid expression.
       ''' </summary>
       Private Function DeleteSwitchHuntGroup_GUIDCommand(ByVal doHelper As DAOHelper, switchHuntGroupUID As Guid) As DbCommand
           Dim cb As New DAOCommandBuilder(doHelper)
           Dim SwitchHuntGroupSchema As New Schema.SwitchHuntGroup
           cb.AddRawSQLText("DELETE FROM " & SwitchHuntGroupSchema.TableName)
           cb.AddRawSQLText(" WHERE ")
           cb.AddSQLExpression(SwitchHuntGroupSchema.Fn(Schema.SwitchHuntGroup.Fields.GUID), "=", switchHuntGroupUID, DbType.Guid)
           Return cb.BuildDbCommand
       End Function

       ''' <summary>
       ''' Loads the existing member by the GUID in the record's table-name-plus-GUID column. It
       ''' then overwrites each column of the first row, using the same GUID remapping as the
       ''' insert, and reuses the ModelState with the UPDATE action key to save the change. A select
       ''' that returns no row throws on Rows(0).
       ''' </summary>
       Private Sub DoOutOfSync(ByVal record As DataRow)
           Dim switchSchema As New Schema.SwitchHuntGroupMember
           Dim cairsGuid As Guid = record(switchSchema.TableName & "GUID")
           Dim modState As New ModelState("HuntGroupMember.SELECT")
           modState.HashTable.Add("GUID", cairsGuid)
           ProcessRequest(modState, m_UserPrivs)
           Dim theNumbers As DataTable = CType(modState.HashTable("DataSet"), DataSet).Tables("SwitchHuntGroupMember")

           For i As Integer = 0 To theNumbers.Columns.Count - 1
               Dim columnName As String = theNumbers.Columns(i).ColumnName
               If columnName = "GUID" Then columnName = switchSchema.TableName & "GUID"
               theNumbers.Rows(0).Item(i) = record.Item(columnName)
           Next
           modState.ActionKey = "HuntGroupMember.UPDATE"

           ProcessRequest(modState, m_UserPrivs)
       End Sub
#End Region
#Region "BaseModelInfo"
       ''' <summary>
       ''' Reads every member row whose DirectoryHuntGroupGUID equals the given group into a new
       ''' DataTable. FindHuntGroupMembersToHuntGroup uses it to tell whether a group is empty.
       ''' </summary>
       Public Function DoListByGroup(ByVal groupGuid As System.Guid) As DataTable
           Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
           Dim cb As New DAOHelper.DAOCommandBuilder(doh)
           cb.AddRawSQLText("SELECT * FROM SwitchHuntGroupMember WHERE ")
           cb.AddSQLExpression(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString, "=", groupGuid, DbType.Guid)
           Dim dt As New DataTable
           dt.Load(doh.DB.ExecuteReader(cb.BuildDbCommand))
           Return dt
       End Function
#End Region

   End Class
