' Data access for terminal records, built on DAOBase with terminal-specific settings and extra
' action keys. ManageCustomActionKey sends custom keys to four operations: list by building, list
' by service, merge two terminals and move a range of paths to another terminal. Any other key
' goes to the base class. A merge checks for shared connection groups and renumbers binding posts
' first, then moves dependent rows and deletes the merged terminal inside one transaction. A move
' range issues a chain of single-row updates, then cleans up terminal-connection rows and may
' delete the emptied terminal. Deletes first purge cross-import detail rows, and database errors
' on delete are turned into readable messages.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.Utilities

''' <summary>
''' Relies on DAOBase for the standard list, insert, update and delete work; this class supplies the
''' settings and overrides action dispatch, delete and delete-error handling.
''' </summary>
Public Class Terminal
	Inherits DAOBase

#Region "Public Methods"
	Public Sub New()
		' Settings is Shared because an argument to MyBase.New cannot use instance members; the
		' object is not constructed yet at that point.
		MyBase.New(Settings)
	End Sub
#End Region

#Region "Private Methods"
	Private Shared Function Settings() As DAOBaseHelper
		' *******************************************************************
		' Establish the base settings
		' *******************************************************************
		Dim p_settings As New DAOBaseHelper(New Actions.Terminal, GetType(Terminal).Name)

		' *******************************************************************
		' More detailed settings
		' *******************************************************************
		p_settings.ParentGuidFieldName = Schema.Terminal.Fields.BuildingGuid.ToString
		' Lists sort by terminal name first, with terminal ID breaking ties between equal names.
		p_settings.PrimarySortField = Schema.Terminal.Fields.Terminal_Name.ToString
		p_settings.SecondarySortField = Schema.Terminal.Fields.Terminal_ID.ToString
		p_settings.SourceSchema = New Schema.Terminal()

		' Display keys used by the base class for the insert/update and list views.
		p_settings.Displays.InsertUpdate = "Terminal.InsertUpdate"
		p_settings.Displays.List = "Terminal.List"
		Return p_settings
	End Function

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
		' Keys are matched as exact strings, so case must agree. "Terminal.LIST.ByService" runs a
		' list under the display key "Terminal.List.ByConnectionService".
		Select Case p_modelState.ActionKey
			Case "Terminal.LIST.ByBuilding"
				Do_ListbyBuilding(p_modelState)
			Case "Terminal.LIST.ByService"
				Do_ListbyConnectionService(p_modelState)
			Case "Terminal.DELETE.Merge"
				DoMergeTerminals(p_modelState)
			Case "Terminal.UPDATE.MoveRange"
				DoMoveRange(p_modelState)
			' Every key not handled here falls back to the base dispatcher, which keeps the
			' standard actions working.
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

   ''' <summary>
   ''' Merges the terminal in "TerminalGUID" into the one in "GUID". If both terminals hold the same
   ''' connection group, it stops before writing anything. Otherwise it renumbers the merged
   ''' terminal's binding posts after the kept terminal's highest post. Then, in one transaction, it
   ''' repoints multiples, cross terminals, frames and connection rows to the kept terminal and
   ''' deletes the merged terminal.
   ''' </summary>
   Private Sub DoMergeTerminals(ByVal p_modelState As ModelState)
     ' Both hashtable values must already be boxed Guids; CType from Object unboxes, so a string
     ' here raises InvalidCastException.
     Dim keepTerminalGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
     Dim mergeTerminalGuid As Guid = CType(p_modelState.HashTable("TerminalGUID"), Guid)
     Dim helper As New DAOHelper

     ' Holds every group already on the kept terminal, plus each group accepted from the merged
     ' terminal, so a repeat from either side is caught.
     Dim existingGroupGuids As New List(Of Guid)
     Dim connectionTable As New Schema.TerminalConnection
     ' One search item serves both queries: it runs first for the kept terminal, then its
     ' parameter value is swapped for the merged terminal.
     Dim searchItem As New Search.Item(connectionTable.Fn(Schema.TerminalConnection.Fields.TerminalGuid), "=", keepTerminalGuid, DbType.Guid, "")
     Dim keepConnTable As Data.DataTable = DoSelectWithoutDisplay(connectionTable.TableName, searchItem, True, Nothing)
     searchItem.ParameterValue = mergeTerminalGuid
     Dim mergeConnTable As Data.DataTable = DoSelectWithoutDisplay(connectionTable.TableName, searchItem, True, Nothing)
     ' Example: the kept terminal holds groups A and B and the merged terminal holds C and A. C is
     ' accepted, then A throws. Nothing has been saved yet, because the row edits below stay in
     ' memory until the transaction.
     For Each dRow As Data.DataRow In keepConnTable.Rows
       existingGroupGuids.Add(CType(dRow(connectionTable.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID)), Guid))
     Next

     For Each dRow As Data.DataRow In mergeConnTable.Rows
       Dim groupGuid As Guid = CType(dRow(connectionTable.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID)), Guid)
       If existingGroupGuids.Contains(groupGuid) Then
         ' Looks up the group's connection name only to make the error message readable.
         Dim connName As String = ExecuteScalarByRecord(helper, "ConnectionGroup", Schema.ConnectionGroup.Fields.Connection_Name.ToString, groupGuid, "GUID").ToString
         Throw New UniqueException("The connection, " & connName & _
                                   " already exists in both terminals.  Before these connections are merged, one of these connections must be deleted.")
       Else
         existingGroupGuids.Add(groupGuid)
         ' The edited rows are saved inside the transaction further down, together with the other
         ' reassignments.
         dRow(connectionTable.Fn(Schema.TerminalConnection.Fields.TerminalGuid)) = keepTerminalGuid
       End If
     Next

     ' Renumbering step: the merged terminal's binding posts continue after the highest post
     ' already used on the kept terminal.
     Dim multiple As New Schema.ConnectionMultiple
     Dim multipleBindingPostField As String = multiple.Fn(Schema.ConnectionMultiple.Fields.BindingPostNumber)
     Dim multipleTerminalItem As New Search.Item(multiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGuid), "=", keepTerminalGuid, DbType.Guid)

     Dim builder As New DAOHelper.DAOCommandBuilder(helper)
     builder.AddRawSQLText("SELECT MAX(")
     builder.AddRawSQLText(multipleBindingPostField)
     builder.AddRawSQLText(") FROM ")
     builder.AddRawSQLText(multiple.TableName)
     builder.AddRawSQLText(" WHERE ")
     builder.AddSQLExpression(multipleTerminalItem)

     Dim cmd As Data.Common.DbCommand = builder.BuildDbCommand
     Dim result As Object = helper.DB.ExecuteScalar(cmd)
     ' MAX yields NULL when the kept terminal has no numbered multiples. Renumbering is then
     ' skipped, and the merged terminal's posts keep their current numbers.
     If result IsNot DBNull.Value Then
       Dim maxBindingPostNumber As Integer = CInt(result)
       multipleTerminalItem.ParameterValue = mergeTerminalGuid
       ' Ordering by post number keeps the merged posts in the same relative order after
       ' renumbering.
       Dim multipleDataTable As Data.DataTable = DoSelectWithoutDisplay(multiple.TableName, multipleTerminalItem, True, " ORDER BY " & multipleBindingPostField)
       Dim multipleBindingPostList As New List(Of Data.DataRow)
       Dim fieldOrd As Integer = multipleDataTable.Columns(multipleBindingPostField).Ordinal
       For Each dRow As Data.DataRow In multipleDataTable.Rows
         ' Only numbered rows are collected and cleared; rows with a NULL post stay NULL and are
         ' not renumbered.
         If Not dRow.IsNull(fieldOrd) Then
           multipleBindingPostList.Add(dRow)
           dRow(fieldOrd) = DBNull.Value
         End If
       Next
       If multipleBindingPostList.Count > 0 Then
         ' First save writes the cleared numbers, so these rows hold no post number in the table
         ' before the new numbers are written.
         DoUpdateWithoutDisplay(multipleDataTable)
         ' AcceptChanges makes the NULLs the original values, so the second save sends only the
         ' new numbers as modifications.
         multipleDataTable.AcceptChanges()
         ' Example: the kept terminal's highest post is 12 and the merged posts are 3, 5 and 9.
         ' They become 13, 14 and 15.
         Dim bpNumber As Integer = maxBindingPostNumber + 1
         For Each dRow As Data.DataRow In multipleBindingPostList
           dRow(fieldOrd) = bpNumber
           bpNumber += 1
         Next
         DoUpdateWithoutDisplay(multipleDataTable)
       End If
     End If

		' Everything from here to the terminal delete shares one connection and transaction; a
		' failure at any step rolls all of them back.
		Dim recordsAffected As Integer
		Dim connection As Data.Common.DbConnection = helper.DB.CreateConnection
		connection.Open()
		Try
			Dim transaction As Data.Common.DbTransaction = connection.BeginTransaction()
			Try
				' Repoints every multiple of the merged terminal in one statement; this comes
				' after renumbering, so the new post numbers move with the rows.
				builder = New DAOHelper.DAOCommandBuilder(helper)
				builder.AddRawSQLText("UPDATE ")
				builder.AddRawSQLText(multiple.TableName)
				builder.AddRawSQLText(" SET ")
				builder.AddSQLExpression(multiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGuid), "=", keepTerminalGuid, DbType.Guid)
				builder.AddRawSQLText(" WHERE ")
				builder.AddSQLExpression(multiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGuid), "=", mergeTerminalGuid, DbType.Guid)
				cmd = builder.BuildDbCommand
				cmd.Connection = connection
				cmd.Transaction = transaction
				recordsAffected = cmd.ExecuteNonQuery()

				' Cross-terminal rows are repointed the same way, by terminal GUID rather than row
				' by row.
				Dim crossTerm As New Schema.CrossTerminal
				builder = New DAOHelper.DAOCommandBuilder(helper)
				builder.AddRawSQLText("UPDATE ")
				builder.AddRawSQLText(crossTerm.TableName)
				builder.AddRawSQLText(" SET ")
				builder.AddSQLExpression(crossTerm.Fn(Schema.CrossTerminal.Fields.TerminalGuid), "=", keepTerminalGuid, DbType.Guid)
				builder.AddRawSQLText(" WHERE ")
				builder.AddSQLExpression(crossTerm.Fn(Schema.CrossTerminal.Fields.TerminalGuid), "=", mergeTerminalGuid, DbType.Guid)
				cmd = builder.BuildDbCommand
				cmd.Connection = connection
				cmd.Transaction = transaction
				recordsAffected = cmd.ExecuteNonQuery()

				' Frame rows follow the same pattern, so frames stay attached to the surviving
				' terminal.
				Dim termFrame As New Schema.TerminalFrame
				builder = New DAOHelper.DAOCommandBuilder(helper)
				builder.AddRawSQLText("UPDATE ")
				builder.AddRawSQLText(termFrame.TableName)
				builder.AddRawSQLText(" SET ")
				builder.AddSQLExpression(termFrame.Fn(Schema.TerminalFrame.Fields.TerminalGuid), "=", keepTerminalGuid, DbType.Guid)
				builder.AddRawSQLText(" WHERE ")
				builder.AddSQLExpression(termFrame.Fn(Schema.TerminalFrame.Fields.TerminalGuid), "=", mergeTerminalGuid, DbType.Guid)
				cmd = builder.BuildDbCommand
				cmd.Connection = connection
				cmd.Transaction = transaction
				recordsAffected = cmd.ExecuteNonQuery()

				' Saves the connection rows whose terminal GUID was changed in memory during the
				' duplicate check, using the same transaction.
				recordsAffected = DoUpdateWithoutDisplay(mergeConnTable, transaction)

				' The delete runs last, after every table handled above has been repointed away
				' from the merged terminal.
				Dim terminalSchema As New Schema.Terminal
				builder = New DAOHelper.DAOCommandBuilder(helper)
				builder.AddRawSQLText("DELETE FROM ")
				builder.AddRawSQLText(terminalSchema.TableName)
				builder.AddRawSQLText(" WHERE ")
				builder.AddSQLExpression(terminalSchema.Fn(Schema.Terminal.Fields.Guid), "=", mergeTerminalGuid, DbType.Guid)
				cmd = builder.BuildDbCommand
				cmd.Connection = connection
				cmd.Transaction = transaction
				recordsAffected = cmd.ExecuteNonQuery()
				' Commit happens only after all five statements succeed.
				transaction.Commit()
			Catch ex As Exception
				' Rolls back every update and the delete, then rethrows with the original
				' exception kept as the inner exception.
				transaction.Rollback()
				Throw New UniqueException("The terminal merge failed due to the following error:  " & ex.Message, ex)
			Finally
				transaction.Dispose()
				transaction = Nothing
			End Try
		Finally
			' The outer Finally closes the connection even when opening the transaction or the
			' rollback itself fails.
			connection.Close()
			connection.Dispose()
			connection = Nothing
		End Try
	End Sub

	''' <summary>
	''' Returns a DataSet with the GUID and address name of each terminal in one building, ordered
	''' by terminal name, under the "DataSet" key.
	''' </summary>
	Private Sub Do_ListbyBuilding(ByVal p_modelState As ModelState)
		Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim schemaTerminal As New Schema.Terminal
		Dim tset As New Data.DataSet
		Dim BuildingGUID As Guid = Guid.Empty
		Dim db As Data.Common.DbDataAdapter
		' A missing building key is rejected with a plain Exception before any query is built.
		If p_modelState.HashTable("Building_GUID") Is Nothing Then
			Throw New Exception("No Building GUID")
		Else
			' Going through ToString accepts either a boxed Guid or its string form; a malformed
			' string raises FormatException.
			BuildingGUID = New Guid(p_modelState.HashTable("Building_GUID").ToString)
		End If
		' The adapter's own SelectCommand is replaced just below, so only the adapter object
		' itself is used here.
		db = helper.GetAdapterWithCommandBuilder()
		Dim con As Data.Common.DbConnection = helper.DB.CreateConnection
		Dim cmd As New DAOHelper.DAOCommandBuilder(helper)
		cmd.AddRawSQLText("SELECT " & schemaTerminal.TableName & "." & schemaTerminal.Fn(Schema.Terminal.Fields.Guid) & ",")
		cmd.AddRawSQLText(schemaTerminal.TableName & "." & schemaTerminal.Fn(Schema.Terminal.Fields.AddressName) & " ")
		cmd.AddRawSQLText(" FROM " + schemaTerminal.TableName)
		cmd.AddRawSQLText(" WHERE ")
		cmd.AddSQLExpression(schemaTerminal.Fn(Schema.Terminal.Fields.BuildingGuid), "=", BuildingGUID, Data.DbType.Guid)
		cmd.AddRawSQLText(" ORDER BY " & schemaTerminal.TableName & "." & schemaTerminal.Fn(Schema.Terminal.Fields.Terminal_Name))

		db.SelectCommand = cmd.BuildDbCommand
		' The connection is left closed; DbDataAdapter.Fill opens a closed connection and closes
		' it again when done.
		db.SelectCommand.Connection = con
		db.Fill(tset)
		' Hashtable.Add throws on a duplicate key, so any earlier result is removed first.
		If p_modelState.HashTable("DataSet") IsNot Nothing Then
			p_modelState.HashTable.Remove("DataSet")
		End If
		p_modelState.HashTable.Add("DataSet", tset)
	End Sub

	''' <summary>
	''' Lists terminals through the building/cable/service view, ordered by building name then
	''' terminal name, with the terminal GUID column passed to DoList as the search list.
	''' </summary>
	Private Sub Do_ListbyConnectionService(ByVal p_modelState As ModelState)
		Dim orderby As New System.Text.StringBuilder
		Dim searchList As String
		orderby.Append(" ORDER BY ")
		orderby.Append(View.BuildingCableService.Fields.Building_Name.ToString)
		orderby.Append(",")
		orderby.Append(View.BuildingCableService.Fields.Terminal_Name.ToString)
		searchList = View.BuildingCableService.Fields.TerminalGuid.ToString
		DoList(p_modelState, "Terminal.List.ByConnectionService", searchList, orderby.ToString)
	End Sub

	''' <summary>
	''' Moves multiples with path numbers FromRange to ToRange of one group from one terminal to
	''' another, then tidies up the terminal-connection rows. The outcome goes in "IsValid" as
	''' "Failed" (range incomplete), "Overlaped" (multiples already on the target) or "Successful".
	''' </summary>
	Private Sub DoMoveRange(ByVal p_modelState As ModelState)
		Dim oldTerminalGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("TerminalGUID"))
		Dim newTerminalGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("NewTerminalGUID"))
		Dim groupGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GroupGUID"))
		' CType from Object runs VB's conversion, so numeric strings are accepted and a missing
		' value becomes 0.
		Dim beginFibrePath As Integer = CType(p_modelState.HashTable("FromRange"), Integer)
		Dim endFibrePath As Integer = CType(p_modelState.HashTable("ToRange"), Integer)
		' A missing checkbox value converts to False, which keeps the old terminal.
		Dim deleteTermIfEmpty As Boolean = CType(p_modelState.HashTable("chkDeleteTerminalIfEmpty"), Boolean)

		Dim multiTable As DataTable
		'Get the terminal records by terminalGUID, groupGUID, beginFibrePath, endFibrePath
		multiTable = GetConnectionGrpMultiList(oldTerminalGUID, groupGUID, beginFibrePath, endFibrePath)

		' Example: FromRange 5 and ToRange 8 need exactly 4 rows; with only 3 rows found, nothing
		' moves and "Failed" is reported.
		If IsPathRangeValid(multiTable, beginFibrePath, endFibrePath) Then
			' Checked before any write, so an overlap leaves every table untouched.
			If IsTherePathOverLap(multiTable, newTerminalGUID, groupGUID) Then
				p_modelState.HashTable.Add("IsValid", "Overlaped")
			Else
				' Update terminal GUID in connection multiple table
				UpdateTerminalGUIDConnectionMultiple(multiTable, newTerminalGUID)
				' Update terminal GUID in Cross Terminal table
				UpdateTerminalGUIDCrossTerminal(multiTable, newTerminalGUID)
				'Update terminal GUID in connection detail table
				Dim detailTable As DataTable
				' Detail rows are still found under the old terminal, because updating the
				' multiples does not change the cross-import detail table.
				detailTable = GetConnectionGrpDetailList(oldTerminalGUID, groupGUID, beginFibrePath, endFibrePath)
				UpdateTerminalGUIDConnectionDetail(detailTable, newTerminalGUID)
				'Update terminal GUID in terminal connection table
				Dim terminalTable As DataTable
				' Fetched before any delete, because its first row is both copied to the new
				' terminal and later used to find the row to delete.
				terminalTable = GetTerminalConnection(oldTerminalGUID, groupGUID)
				' Make sure the same terminal-group does not exist in terminalConnection table. 
				If TerminalConnectionNotExists(newTerminalGUID, groupGUID) Then
					' Insert record into terminal connection table
					InsertNewTerminalConnection(terminalTable, newTerminalGUID)
				End If
				' This must run after the multiples have moved; run earlier, it would always find
				' the rows in the range and never report empty.
				If IsTerminalConnectionEmpty(oldTerminalGUID, groupGUID) Then
					'delete terminal connection record
					DeleteOldTerminalConnection(terminalTable)
				End If
				' The whole terminal is deleted only when asked and only when it has no multiples
				' left in any group.
				If deleteTermIfEmpty Then
					If IsTerminalEmpty(oldTerminalGUID) Then
						DeleteOldTerminal(oldTerminalGUID)
					End If
				End If
				' Hashtable.Add throws if "IsValid" is already present, so each model state
				' supports one move.
				p_modelState.HashTable.Add("IsValid", "Successful")
			End If
		Else
			p_modelState.HashTable.Add("IsValid", "Failed")
		End If
	End Sub

 ''' <summary>
 ''' Returns True when no terminal-connection row pairs this terminal with this group, so the pair
 ''' is not inserted twice.
 ''' </summary>
 Private Function TerminalConnectionNotExists(ByVal newTerminalGUID As Guid, _
                                     ByVal groupGUID As Guid) As Boolean
   Dim terminalConn As New Schema.TerminalConnection
   Dim termGUIDField As String = terminalConn.Fn(Schema.TerminalConnection.Fields.TerminalGuid)
   Dim groupGUIDField As String = terminalConn.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID)
   Dim searchGroup As New Search.Group(Search.SearchOperator.[AND])
   Dim searchTermGUID As New Search.Item(termGUIDField, "=", newTerminalGUID, DbType.Guid)
   Dim searchGroupGUID As New Search.Item(groupGUIDField, "=", groupGUID, DbType.Guid)
   searchGroup.Items.Add(searchTermGUID)
   searchGroup.Items.Add(searchGroupGUID)

   ' Any number of matching rows above zero counts as existing.
   Dim connTable As Data.DataTable = DoSelectWithoutDisplay(terminalConn.TableName, searchGroup, True)

   If connTable.Rows.Count = 0 Then
     Return True
   Else
     Return False
   End If

 End Function

 ''' <summary>
 ''' Reports an overlap when any multiple in the range already appears on the new terminal within
 ''' the same group. For example, a move to the same terminal finds every row and always reports an
 ''' overlap.
 ''' </summary>
 Private Function IsTherePathOverLap(ByVal oldTable As Data.DataTable, _
                                     ByVal newTerminalGUID As Guid, _
                                     ByVal groupGUID As Guid) As Boolean
   Dim nTable As Data.DataTable

   'get the datatable with the same terminalGUID, groupGUID, but ignore beginPath and endPath
   nTable = GetConnectionGrpMultiListWithoutPathNum(newTerminalGUID, groupGUID)
   'check if oldTable overlap with newTable by groupGUID, and beginFiberPathNumother, or endFiberPathNumother.
   'if there is overlap, then return true, otherwise return false
   Return IsTherePathOverlapBetweenTables(oldTable, nTable)
 End Function

 ''' <summary>
 ''' Fetches the view rows for one terminal and group whose path number lies within beginPath to
 ''' endPath inclusive.
 ''' </summary>
 Private Function GetConnectionGrpMultiList(ByVal terminalGUID As Guid, _
                                            ByVal groupGUID As Guid, _
                                            ByVal beginPath As Integer, _
                                            ByVal endPath As Integer) As DataTable
   Dim terminalConn As New Schema.View.ConnectionGroupMultipleList
   Dim connGroupGUID As Search.Group
   connGroupGUID = New Search.Group(Search.SearchOperator.[AND])

   Dim searchTerminalGUID As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.TerminalGuid), _
                                             "=", terminalGUID, DbType.Guid)
   Dim searchGroupGUID As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.GroupGUID), _
                                         "=", groupGUID, DbType.Guid)
   ' Both bounds are passed as Int16 parameters, and together they make the range inclusive at
   ' each end.
   Dim searchBeginFiberPathNumother As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.Path_Number), _
                                         ">=", beginPath, _
                                         DbType.Int16)
   Dim searchEndFiberPathNumother As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.Path_Number), _
                                         "<=", endPath, _
                                         DbType.Int16)
   connGroupGUID.Items.Add(searchTerminalGUID)
   connGroupGUID.Items.Add(searchGroupGUID)
   connGroupGUID.Items.Add(searchBeginFiberPathNumother)
   connGroupGUID.Items.Add(searchEndFiberPathNumother)
   ' Sorting by path number matters: UpdateTerminalGUIDConnectionMultiple assigns binding posts in
   ' row order.
   Return DoSelectWithoutDisplay(terminalConn.ViewName, _
                                 connGroupGUID, True, _
                                 " ORDER BY " & terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.Path_Number))
 End Function

''' <summary>
''' Same terminal, group and inclusive path filter as GetConnectionGrpMultiList, applied to the
''' cross-import detail view. Rows are unordered because only their detail GUIDs are used.
''' </summary>
Private Function GetConnectionGrpDetailList(ByVal terminalGUID As Guid, _
																						 ByVal groupGUID As Guid, _
																						 ByVal beginPath As Integer, _
                                              ByVal endPath As Integer) As DataTable
   Dim connectionDetails As New Schema.View.ConnectionGroupCrossImportDetailList
	Dim connGroupGUID As Search.Group
	connGroupGUID = New Search.Group(Search.SearchOperator.[AND])

   Dim searchTerminalGUID As New Search.Item(connectionDetails.Fn(Schema.View.ConnectionGroupCrossImportDetailList.Fields.TerminalGuid), _
                                             "=", terminalGUID, DbType.Guid)
   Dim searchGroupGUID As New Search.Item(connectionDetails.Fn(Schema.View.ConnectionGroupCrossImportDetailList.Fields.GroupGUID), _
                                         "=", groupGUID, DbType.Guid)
   Dim searchBeginFiberPathNumother As New Search.Item(connectionDetails.Fn(Schema.View.ConnectionGroupCrossImportDetailList.Fields.Path_Number), _
                                         ">=", beginPath, _
                                         DbType.Int16)
   Dim searchEndFiberPathNumother As New Search.Item(connectionDetails.Fn(Schema.View.ConnectionGroupCrossImportDetailList.Fields.Path_Number), _
                                         "<=", endPath, _
                                         DbType.Int16)
   connGroupGUID.Items.Add(searchTerminalGUID)
   connGroupGUID.Items.Add(searchGroupGUID)
   connGroupGUID.Items.Add(searchBeginFiberPathNumother)
   connGroupGUID.Items.Add(searchEndFiberPathNumother)
   Return DoSelectWithoutDisplay(connectionDetails.ViewName, _
                                 connGroupGUID, True)
 End Function

 ''' <summary>
 ''' All multiples of a terminal in a group, whatever their path number; used for the overlap test
 ''' and the emptiness test.
 ''' </summary>
 Private Function GetConnectionGrpMultiListWithoutPathNum(ByVal terminalGUID As Guid, _
                                                          ByVal groupGUID As Guid) As DataTable
   Dim terminalConn As New Schema.View.ConnectionGroupMultipleList
   Dim connGroupGUID As Search.Group
   connGroupGUID = New Search.Group(Search.SearchOperator.[AND])
   Dim searchTerminalGUID As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.TerminalGuid), _
                                             "=", terminalGUID, DbType.Guid)
   Dim searchGroupGUID As New Search.Item(terminalConn.Fn(Schema.View.ConnectionGroupMultipleList.Fields.GroupGUID), _
                                         "=", groupGUID, DbType.Guid)
   connGroupGUID.Items.Add(searchTerminalGUID)
   connGroupGUID.Items.Add(searchGroupGUID)
   Return DoSelectWithoutDisplay(terminalConn.ViewName, _
                                 connGroupGUID, True)
 End Function

 ''' <summary>
 ''' Returns True as soon as any multiple GUID in the first table also appears in the second. An
 ''' empty first table gives False.
 ''' </summary>
 Private Function IsTherePathOverlapBetweenTables(ByVal dTableX As DataTable, _
                                                  ByVal dTableY As DataTable) As Boolean
   Dim connectionGrpList As New Schema.View.ConnectionGroupMultipleList
   Dim termMultiGUIDFld As String = connectionGrpList.Fn(Schema.View.ConnectionGroupMultipleList.Fields.MultipleGUID)
   Dim multiGUID As Guid
   Dim searchRow() As DataRow
   For Each dRow As DataRow In dTableX.Rows
     multiGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dRow(termMultiGUIDFld))
     ' Both tables come from the same view, so the same column name works in the DataTable.Select
     ' filter; the GUID is compared as quoted text.
     searchRow = dTableY.Select(termMultiGUIDFld & " = '" & multiGUID.ToString & "'")
     If searchRow.Length > 0 Then
       Return True
     End If
   Next
   'if no overlap found from the above loop, then return false 
   Return False
 End Function

 ''' <summary>
 ''' Compares the row count only; a begin value one past the end gives a count of 0, which passes
 ''' when no rows are found.
 ''' </summary>
 Private Function IsPathRangeValid(ByVal dTable As DataTable, _
                                   ByVal beginPath As Integer, _
                                   ByVal endPath As Integer) As Boolean
   ' ******************************************************************************
   '   The value of dTable.Rows.Count should be = endPath - beginPath + 1 if there
   ' is no gap between beginPath and endPath.
   ' ******************************************************************************
   Dim pathCount As Integer
   ' Inclusive range length; for example, 5 to 8 gives 8 - 5 + 1 = 4.
   pathCount = endPath - beginPath + 1
   If dTable.Rows.Count = pathCount Then
     Return True
   Else
     Return False
   End If
 End Function

 ''' <summary>
 ''' Moves each multiple in the range to the new terminal and gives it the next free binding post
 ''' there, in path-number order.
 ''' </summary>
 Private Sub UpdateTerminalGUIDConnectionMultiple(ByVal dTable As DataTable, _
                                                  ByVal newTerminalGUID As Guid)
   Dim connectionGrpList As New Schema.View.ConnectionGroupMultipleList
   Dim multipleGUID As Guid
   Dim numberOfPosts As Integer

   ' Starts from the target's highest post, or from 0 when it has none, so numbering begins at 1.
   numberOfPosts = GetMaxNumberOfBindingPost(newTerminalGUID)
   ' Example: the target's highest post is 10 and three rows are moved; they get posts 11, 12 and
   ' 13.
   For Each dRow As DataRow In dTable.Rows
     numberOfPosts = numberOfPosts + 1
     multipleGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dRow(connectionGrpList.Fn(Schema.View.ConnectionGroupMultipleList.Fields.MultipleGUID)))
     UpdateTermGUIDConnectionMultiple(multipleGUID, newTerminalGUID, numberOfPosts)
   Next
 End Sub

 ''' <summary>
 ''' Repoints each cross-import detail row in the range to the new terminal, one update per detail
 ''' GUID.
 ''' </summary>
 Private Sub UpdateTerminalGUIDConnectionDetail(ByVal dTable As DataTable, _
                                                ByVal newTerminalGUID As Guid)
   Dim connectionGrpList As New Schema.View.ConnectionGroupCrossImportDetailList
   Dim detailGUID As Guid
   For Each dRow As DataRow In dTable.Rows
     detailGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dRow(connectionGrpList.Fn(Schema.View.ConnectionGroupCrossImportDetailList.Fields.DetailGUID)))
     UpdateTermGUIDCrossImportDetail(detailGUID, newTerminalGUID)
   Next
 End Sub

 ''' <summary>
 ''' Returns the highest binding post number on a terminal, or 0 when it has no multiples or all its
 ''' posts are NULL.
 ''' </summary>
 Private Function GetMaxNumberOfBindingPost(ByVal newTerminalGUID As Guid) As Integer
   Dim multiple As New Schema.ConnectionMultiple
   Dim bindingPostNumber As String = multiple.Fn(Schema.ConnectionMultiple.Fields.BindingPostNumber)
   Dim termGUID As String = multiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGuid)
   Dim helper As New DAOHelper
   Dim builder As New DAOHelper.DAOCommandBuilder(helper)
   builder.AddRawSQLText("SELECT Max(" & bindingPostNumber & ")")
   builder.AddRawSQLText(" FROM ")
   builder.AddRawSQLText(multiple.TableName)
   builder.AddRawSQLText(" WHERE ")
   builder.AddSQLExpression(termGUID, "=", newTerminalGUID, DbType.Guid)
   ' An aggregate without GROUP BY always returns exactly one row, so Rows(0) exists even for a
   ' terminal with nothing on it.
   Dim dTable As DataTable = helper.FillDataTable(builder.BuildDbCommand, multiple.TableName, True)
   If dTable.Rows(0).Item(0) Is DBNull.Value Then
     Return 0
   Else
     Return CInt(dTable.Rows(0).Item(0))
   End If
 End Function

 ''' <summary>
 ''' Single-row update that sets the terminal and the binding post together, keyed by the multiple's
 ''' GUID.
 ''' </summary>
 Private Sub UpdateTermGUIDConnectionMultiple(ByVal multiGUID As Guid, _
                                              ByVal newTerminalGUID As Guid, _
                                              ByVal numBindPost As Integer)
   Dim multiple As New Schema.ConnectionMultiple
   Dim termGUID As String = multiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGuid)
   Dim multiGUIDField As String = multiple.Fn(Schema.ConnectionMultiple.Fields.Guid)
   Dim numBindPostField As String = multiple.Fn(Schema.ConnectionMultiple.Fields.BindingPostNumber)

   Dim helper As New DAOHelper
   Dim builder As New DAOHelper.DAOCommandBuilder(helper)
   builder.AddRawSQLText("UPDATE " & multiple.TableName)
   builder.AddRawSQLText(" SET ")
   builder.AddSQLExpression(termGUID, "=", newTerminalGUID, DbType.Guid)
   builder.AddRawSQLText(", ")
   ' The post number is bound as Int32 here, unlike the Int16 path filters.
   builder.AddSQLExpression(numBindPostField, "=", numBindPost, DbType.Int32)
   builder.AddRawSQLText(" WHERE ")
   builder.AddSQLExpression(multiGUIDField, "=", multiGUID, DbType.Guid)
   Dim cmd As Data.Common.DbCommand = builder.BuildDbCommand
   helper.DB.ExecuteNonQuery(cmd)
 End Sub

 ''' <summary>
 ''' Single-row update of one cross-import detail record's terminal GUID.
 ''' </summary>
 Private Sub UpdateTermGUIDCrossImportDetail(ByVal detailGUID As Guid, _
                                                   ByVal newTerminalGUID As Guid)
   Dim importDetail As New Schema.CrossImportDetail
   Dim termGUID As String = importDetail.Fn(Schema.CrossImportDetail.Fields.TerminalGuid)
   Dim detailGUIDField As String = importDetail.Fn(Schema.CrossImportDetail.Fields.Guid)

   Dim helper As New DAOHelper
   Dim builder As New DAOHelper.DAOCommandBuilder(helper)
   builder.AddRawSQLText("UPDATE " & importDetail.TableName)
   builder.AddRawSQLText(" SET ")
   builder.AddSQLExpression(termGUID, "=", newTerminalGUID, DbType.Guid)
   builder.AddRawSQLText(" WHERE ")
   builder.AddSQLExpression(detailGUIDField, "=", detailGUID, DbType.Guid)
   Dim cmd As Data.Common.DbCommand = builder.BuildDbCommand
   helper.DB.ExecuteNonQuery(cmd)

 End Sub

 ''' <summary>
 ''' For each moved multiple, repoints up to two cross-terminal rows: one reached through its
 ''' in-path, one through its own path. An empty GUID means nothing was found, and that update is
 ''' skipped.
 ''' </summary>
 Private Sub UpdateTerminalGUIDCrossTerminal(ByVal dTable As Data.DataTable, _
                                             ByVal newTerminalGUID As Guid)
   Dim connectionGrpList As New Schema.View.ConnectionGroupMultipleList
   Dim multipleInGUID As Guid
   Dim crossTermGUID1 As Guid
   Dim crossTermGUID2 As Guid

   For Each dRow As Data.DataRow In dTable.Rows
     multipleInGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dRow(connectionGrpList.Fn(Schema.View.ConnectionGroupMultipleList.Fields.MultipleGUID)))
     ' Found by the neighbour lookup in GetCrossTerminalOutOfInMultipleGUID.
     crossTermGUID1 = GetCrossTerminalOutOfInMultipleGUID(multipleInGUID)
     If crossTermGUID1 <> Guid.Empty Then
       UpdateTermGUIDCrossTerminal(crossTermGUID1, newTerminalGUID)
     End If
     ' Found directly from the cross path that names this multiple.
     crossTermGUID2 = GetCrossTerminalOutOfMultipleGUID(multipleInGUID)
     If crossTermGUID2 <> Guid.Empty Then
       UpdateTermGUIDCrossTerminal(crossTermGUID2, newTerminalGUID)
     End If
   Next
 End Sub

 ''' <summary>
 ''' Follows a chain of lookups. It takes the cross path whose in-multiple matches, then that path's
 ''' cross terminal. It reads that cross terminal's in-terminal and position, then returns the cross
 ''' terminal with the same in-terminal at the next position. Each step uses only the first row
 ''' found and returns Guid.Empty on a miss.
 ''' </summary>
 Private Function GetCrossTerminalOutOfInMultipleGUID(ByVal InMultiGUID As Guid) As Guid
   Dim crossPathSchema As New Schema.CrossPath
   Dim inMultiFld As String = crossPathSchema.Fn(Schema.CrossPath.Fields.InMultipleGUID)
   Dim searchCrossTermPath As New Search.Item(inMultiFld, "=", InMultiGUID, DbType.Guid)
   ' More than one cross path for the same in-multiple is possible in the query, but only the
   ' first row is followed.
   Dim crossPathResult As DataTable = DoSelectWithoutDisplay(crossPathSchema.TableName, searchCrossTermPath, True)
   If crossPathResult.Rows.Count = 0 Then
     Return Guid.Empty
   Else
     Dim crossPathCrossTermFld As String = crossPathSchema.Fn(Schema.CrossPath.Fields.CrossTerminalGuid)
     Dim crossTermGUID As Guid = GuidHelper.ObjectToGuid(crossPathResult.Rows(0).Item(crossPathCrossTermFld))
     Dim crossTerm As New Schema.CrossTerminal
     Dim crossTermGUIDFld As String = crossTerm.Fn(Schema.CrossTerminal.Fields.Guid)
     Dim searchCrossTermGuid As New Search.Item(crossTermGUIDFld, "=", crossTermGUID, DbType.Guid)
     Dim crossTermResult As DataTable = DoSelectWithoutDisplay(crossTerm.TableName, searchCrossTermGuid, True)
     If crossTermResult.Rows.Count = 0 Then
       Return Guid.Empty
     Else
       ' Get the data from cross term with a specified in terminal guid and in position number = out position number - 1.
			' out position - 1 is the best in position number.
			Dim crossTermIntGUIDFld As String = crossTerm.Fn(Schema.CrossTerminal.Fields.InTerminalGuid)
       Dim crossTermIntPositionFld As String = crossTerm.Fn(Schema.CrossTerminal.Fields.PositionNumber)
       Dim termIntGUID As Guid = GuidHelper.ObjectToGuid(crossTermResult.Rows(0).Item(crossTermIntGUIDFld))
       ' A NULL position number raises InvalidCastException here, which ends the move at this
       ' point.
       Dim termIntPositionNum As Integer = CType(crossTermResult.Rows(0).Item(crossTermIntPositionFld), Integer)
       Dim termIntGUIDItem As New Search.Item(crossTermIntGUIDFld, "=", termIntGUID, DbType.Guid)
			' Example: the found record sits at position 4 on its in-terminal, so the search is
			' for position 5 on the same in-terminal.
			Dim termIntPositionItem As New Search.Item(crossTermIntPositionFld, "=", termIntPositionNum + 1, DbType.Int16)
       Dim connGroupGUID As Search.Group
       connGroupGUID = New Search.Group(Search.SearchOperator.[AND])
       connGroupGUID.Items.Add(termIntGUIDItem)
			connGroupGUID.Items.Add(termIntPositionItem)
			Dim termCrossTerminaltable As DataTable = DoSelectWithoutDisplay(crossTerm.TableName, _
											connGroupGUID, True)
       If termCrossTerminaltable.Rows.Count = 0 Then
         Return Guid.Empty
       Else
         Return GuidHelper.ObjectToGuid(termCrossTerminaltable.Rows(0).Item(crossTerm.Fn(Schema.CrossTerminal.Fields.Guid)))
       End If
     End If
   End If
 End Function

 ''' <summary>
 ''' Returns the cross terminal named by the first cross path whose multiple matches, or Guid.Empty
 ''' when there is none.
 ''' </summary>
 Private Function GetCrossTerminalOutOfMultipleGUID(ByVal MultiGUID As Guid) As Guid
   Dim crossPathSchema As New Schema.CrossPath
   Dim multiFld As String = crossPathSchema.Fn(Schema.CrossPath.Fields.MultipleGuid)
   Dim searchCrossTermPath As New Search.Item(multiFld, "=", MultiGUID, DbType.Guid)
   Dim crossPathResult As DataTable = DoSelectWithoutDisplay(crossPathSchema.TableName, searchCrossTermPath, True)
   If crossPathResult.Rows.Count = 0 Then
     Return Guid.Empty
   Else
     Dim crossPathCrossTermFld As String = crossPathSchema.Fn(Schema.CrossPath.Fields.CrossTerminalGuid)
     Return GuidHelper.ObjectToGuid(crossPathResult.Rows(0).Item(crossPathCrossTermFld))
   End If
 End Function

 ''' <summary>
 ''' Single-row update of one cross-terminal record's terminal GUID.
 ''' </summary>
 Private Sub UpdateTermGUIDCrossTerminal(ByVal crossTermGUID As Guid, _
                                         ByVal newTerminalGUID As Guid)
   Dim crossTerm As New Schema.CrossTerminal
   Dim termGUID As String = crossTerm.Fn(Schema.CrossTerminal.Fields.TerminalGuid)
   Dim crossTermGUIDField As String = crossTerm.Fn(Schema.CrossTerminal.Fields.Guid)
   Dim helper As New DAOHelper
   Dim builder As New DAOHelper.DAOCommandBuilder(helper)
   builder.AddRawSQLText("UPDATE " & crossTerm.TableName)
   builder.AddRawSQLText(" SET ")
   builder.AddSQLExpression(termGUID, "=", newTerminalGUID, DbType.Guid)
   builder.AddRawSQLText(" WHERE ")
   builder.AddSQLExpression(crossTermGUIDField, "=", crossTermGUID, DbType.Guid)
   Dim cmd As Data.Common.DbCommand = builder.BuildDbCommand
   helper.DB.ExecuteNonQuery(cmd)
 End Sub

 ''' <summary>
 ''' Fetches the terminal-connection rows for a terminal and group.
 ''' </summary>
 Private Function GetTerminalConnection(ByVal terminalGUID As Guid, _
                                        ByVal groupGUID As Guid) As DataTable
   Dim termConn As New Schema.TerminalConnection
   Dim connGroupGUID As Search.Group
   connGroupGUID = New Search.Group(Search.SearchOperator.[AND])
   Dim searchTerminalGUID As New Search.Item(termConn.Fn(Schema.TerminalConnection.Fields.TerminalGuid), _
                                             "=", terminalGUID, DbType.Guid)
   Dim searchGroupGUID As New Search.Item(termConn.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID), _
                                         "=", groupGUID, DbType.Guid)
   connGroupGUID.Items.Add(searchTerminalGUID)
   connGroupGUID.Items.Add(searchGroupGUID)
   Return DoSelectWithoutDisplay(termConn.TableName, _
                                 connGroupGUID, True)
 End Function

 ''' <summary>
 ''' Copies the first terminal-connection row to the new terminal with a fresh GUID, keeping its
 ''' group, positions and cable fields. With no rows, nothing is inserted.
 ''' </summary>
 Private Sub InsertNewTerminalConnection(ByVal dTable As Data.DataTable, _
                                         ByVal newTerminalGUID As Guid)
   Dim termConn As New Schema.TerminalConnection
   Dim guidField As String = termConn.Fn(Schema.TerminalConnection.Fields.Guid)
   Dim terminalGUIDField As String = termConn.Fn(Schema.TerminalConnection.Fields.TerminalGuid)
   Dim groupGUIDField As String = termConn.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID)
   Dim terminalInPositionField As String = termConn.Fn(Schema.TerminalConnection.Fields.TerminalInPositionNumber)
   Dim terminalInAllCableField As String = termConn.Fn(Schema.TerminalConnection.Fields.TerminalInAllCable)
   Dim terminalOutPositionField As String = termConn.Fn(Schema.TerminalConnection.Fields.TerminalOutPositionNumber)
   Dim terminalOutCableIdField As String = termConn.Fn(Schema.TerminalConnection.Fields.TerminalOutCableId)
   ' Only the first row is copied, even when the old pair has several rows.
   If dTable.Rows.Count > 0 Then
     Dim dRow As DataRow = dTable.Rows(0)

     Dim helper As New DAOHelper
     Dim connection As Data.Common.DbConnection = helper.DB.CreateConnection
     Dim builder As New DAOHelper.DAOCommandBuilder(helper)
     Dim terminalOutCableId As Object
     ' CInt fails for DBNull or non-numeric values, and the column is then written as the unquoted
     ' keyword NULL instead of a number.
     Try
       terminalOutCableId = CInt(dRow(terminalOutCableIdField))
     Catch ex As Exception
       terminalOutCableId = "NULL"
     End Try
     builder.AddRawSQLText("INSERT INTO " & termConn.TableName)
     builder.AddRawSQLText("(" & guidField & "," & terminalGUIDField & "," & groupGUIDField & "," & terminalInPositionField & ",")
     builder.AddRawSQLText(terminalInAllCableField & "," & terminalOutPositionField & "," & terminalOutCableIdField & ")")

     builder.AddRawSQLText(" VALUES ")
     ' A new GUID is generated here, not by the database.
     builder.AddRawSQLText("(" & "'" & Guid.NewGuid.ToString & "','" & newTerminalGUID.ToString & "',")
     ' Copied values are written as quoted text, with each single quote doubled so it stays inside
     ' the literal.
     builder.AddRawSQLText("'" & dTable.Rows(0)(groupGUIDField).ToString.Replace("'", "''") & "','" & dRow(terminalInPositionField).ToString.Replace("'", "''") & "',")
     builder.AddRawSQLText("'" & dRow(terminalInAllCableField).ToString.Replace("'", "''") & "','" & dRow(terminalOutPositionField).ToString.Replace("'", "''") & "',")
     builder.AddRawSQLText(terminalOutCableId.ToString)
     builder.AddRawSQLText(")")

     helper.DB.ExecuteNonQuery(builder.BuildDbCommand)
   End If
 End Sub

 ''' <summary>
 ''' True when the old terminal has no multiples left in the group, in any path range.
 ''' </summary>
 Private Function IsTerminalConnectionEmpty(ByVal oldTerminalGUID As Guid, _
                                       ByVal groupGUID As Guid) As Boolean
   Dim dTable As Data.DataTable
   dTable = GetConnectionGrpMultiListWithoutPathNum(oldTerminalGUID, groupGUID)
   If dTable.Rows.Count = 0 Then
     Return True
   Else
     Return False
   End If
 End Function

 ''' <summary>
 ''' Deletes only the first row's record, found by its GUID; any further rows for the same pair stay
 ''' in place.
 ''' </summary>
 Private Sub DeleteOldTerminalConnection(ByVal dTable As Data.DataTable)
   ' ***********************************************************
   ' It is very unlikely that the Terminal Connection datatable will have 2+ records.
   ' However, in the case where a bug in a previous version of CAIRS has permitted the creation
   ' of duplicate Terminal Connection records we should delete the records one at a time
   ' DAO would do this anyway even though the connection passed in would be the same.
	' -------------------------------
	' Also maybe at some point an ActionKey should delete all the duplicate entries
	' ***********************************************************
	If dTable.Rows.Count > 0 Then
     Dim termConn As New Schema.TerminalConnection
     Dim termGUIDFld As String = termConn.Fn(Schema.TerminalConnection.Fields.Guid)
     ' The row GUID, not the terminal and group pair, identifies what gets deleted.
     Dim termConnectionGuid As Guid = GuidHelper.ObjectToGuid(dTable.Rows(0).Item(termGUIDFld))
     Dim helper As New DAOHelper
     Dim connection As Data.Common.DbConnection = helper.DB.CreateConnection
     Dim builder As New DAOHelper.DAOCommandBuilder(helper)
     builder.AddRawSQLText("DELETE FROM " & termConn.TableName & " WHERE ")
     builder.AddSQLExpression(termConn.Fn(Schema.TerminalConnection.Fields.Guid), "=", termConnectionGuid, DbType.Guid)
     helper.DB.ExecuteNonQuery(builder.BuildDbCommand)
   End If
 End Sub

 ''' <summary>
 ''' Checks across all groups: one remaining multiple anywhere keeps the terminal.
 ''' </summary>
 Private Function IsTerminalEmpty(ByVal oldTerminalGUID As Guid) As Boolean
   Dim connGroupMulti As New Schema.View.ConnectionGroupMultipleList
   Dim searchItem As New Search.Item(connGroupMulti.Fn(Schema.View.ConnectionGroupMultipleList.Fields.TerminalGuid), "=", oldTerminalGUID, DbType.Guid)
   Dim dTable As DataTable = DoSelectWithoutDisplay(connGroupMulti.ViewName, searchItem, True)
   If dTable.Rows.Count > 0 Then
     Return False
   Else
     Return True
   End If

 End Function

 ''' <summary>
 ''' Deletes the terminal row itself; this runs only after IsTerminalEmpty has confirmed that no
 ''' multiples reference it.
 ''' </summary>
 Private Sub DeleteOldTerminal(ByVal oldTerminalGUID As Guid)
   Dim terminalSchema As New Schema.Terminal
   Dim helper As New DAOHelper
   Dim connection As Data.Common.DbConnection = helper.DB.CreateConnection
   Dim builder As New DAOHelper.DAOCommandBuilder(helper)
   builder.AddRawSQLText("DELETE FROM " & terminalSchema.TableName & " WHERE ")
   builder.AddSQLExpression(terminalSchema.Fn(Schema.Terminal.Fields.Guid), "=", oldTerminalGUID, DbType.Guid)
   helper.DB.ExecuteNonQuery(builder.BuildDbCommand)
 End Sub

''' <summary>Exceptions thrown by this method will be captured by the calling method for the application to display.</summary>
Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal p_daoHelper As DAOHelper, ByVal deleteRecordGuid As System.Guid)
	' Cross-terminal use is checked first, so when both conditions hold, the connectivity message
	' is the one shown.
	If Me.CrossTerminalInUse(deleteRecordGuid, p_daoHelper) Then
		Throw New UniqueException("This terminal cannot be deleted because this terminal is in use in one or more connectivity records.", ex)
	ElseIf Me.TerminalFrameInUse(deleteRecordGuid, p_daoHelper) Then
		Throw New UniqueException("This terminal cannot be deleted because connection paths are assigned to one or more frames in this terminal.", ex)
	End If

	' When neither check matches, the base class handles the exception its own way.
	MyBase.DoDelete_ManageDbException(ex, p_daoHelper, deleteRecordGuid)
End Sub

''' <summary>
''' Uses RecordInUse on the "CrossTerminal" table with the cross terminal's terminal GUID column.
''' </summary>
Friend Function CrossTerminalInUse(ByVal terminalGuid As Guid, ByVal p_daoHelper As DAOHelper) As Boolean
	Return RecordInUse(p_daoHelper, terminalGuid, "CrossTerminal", Schema.CrossTerminal.Fields.TerminalGuid.ToString)
End Function

''' <summary>
''' Returns True at the first frame of the terminal that TerminalFrame.FrameInUse reports as in use.
''' With no frames, or none in use, the function ends without a Return and gives the Boolean
''' default, False.
''' </summary>
Friend Function TerminalFrameInUse(ByVal terminalGuid As Guid, ByVal p_daoHelper As DAOHelper) As Boolean
	Dim terminalFrameDao As New TerminalFrame
	Dim relatedFrameGuids As List(Of Guid) = Me.GetRelatedFrameGuids(terminalGuid, p_daoHelper)
	' The same helper is passed through, so these checks use the caller's helper.
	For Each frameGuid As Guid In relatedFrameGuids
		If terminalFrameDao.FrameInUse(frameGuid, p_daoHelper) Then
			Return True
		End If
	Next
End Function

''' <summary>
''' Returns the GUIDs of all frame rows attached to a terminal; the list is empty when there are
''' none.
''' </summary>
Private Function GetRelatedFrameGuids(ByVal terminalGuid As Guid, ByVal p_daoHelper As DAOHelper) As List(Of Guid)
	Dim terminalFrameSchema As New Schema.TerminalFrame
	Dim daoBuilder As New DAOHelper.DAOCommandBuilder(p_daoHelper)
	daoBuilder.AddRawSQLText("SELECT ")
	daoBuilder.AddRawSQLText("GUID")
	daoBuilder.AddRawSQLText(" FROM ")
	daoBuilder.AddRawSQLText(terminalFrameSchema.TableName)
	daoBuilder.AddRawSQLText(" WHERE ")
	daoBuilder.AddSQLExpression(terminalFrameSchema.Fn(Schema.TerminalFrame.Fields.TerminalGuid), "=", terminalGuid, Data.DbType.Guid)

	Dim dt As DataTable = p_daoHelper.FillDataTable(daoBuilder.BuildDbCommand, terminalFrameSchema.TableName, True)
	Dim frameGuids As New List(Of Guid)
	' The column is looked up by the literal name "GUID", the same name used in the SELECT.
	Dim FrameGuidOrd As Integer = dt.Columns("GUID").Ordinal
	For Each dRow As DataRow In dt.Rows
		' CType unboxes, so each GUID value must be non-null.
		frameGuids.Add(CType(dRow(FrameGuidOrd), Guid))
	Next

	Return frameGuids
End Function

''' <summary>
''' Delete the specified record
''' Overridden here because we have to clean up leftover cross import detail records that are no longer valid.
''' </summary>
Protected Overrides Sub DoDelete(ByVal p_modelState As Unique.Utilities.ModelState)
	' Before the base delete runs, removes cross-import detail rows: every row of any cross import
	' that has at least one detail row on a terminal being deleted.
	Dim builder As DAOHelper.DAOCommandBuilder
	Dim helper As DAOHelper
	Dim terminalSchema As New Schema.Terminal
	Dim importDetailSchema As New Schema.CrossImportDetail
	Dim guidList As New List(Of Guid)

	' A single "GUID" key means a one-record delete; otherwise the deletes come from rows marked
	' Deleted in the DataSet.
	If p_modelState.HashTable.Contains("GUID") Then
		guidList.Add(CType(p_modelState.HashTable("GUID"), Guid))
	Else
		Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		For Each dRow As DataRow In ds.Tables(terminalSchema.TableName).Rows
			' Only rows marked Deleted are collected; added or modified rows are left to the base
			' delete.
			If dRow.RowState = DataRowState.Deleted Then
				' A deleted row has no current version, so the Original version is the only way to
				' read its GUID.
				guidList.Add(CType(dRow(terminalSchema.Fn(Schema.Terminal.Fields.Guid), DataRowVersion.Original), Guid))
			End If
		Next
	End If

	helper = New DAOHelper
	builder = New DAOHelper.DAOCommandBuilder(helper)
	' The subquery picks the cross imports that touch the terminal, and the outer delete removes
	' all their detail rows, including rows on other terminals.
	builder.AddRawSQLText(String.Format("delete from {0} where {1} in (select distinct {1} from {0} where ", importDetailSchema.TableName, importDetailSchema.Fn(Schema.CrossImportDetail.Fields.CrossImportGuid)))
	builder.AddSQLExpression(importDetailSchema.Fn(Schema.CrossImportDetail.Fields.TerminalGuid), "=", Guid.Empty, DbType.Guid)
	builder.AddRawSQLText(")")

	' The command is built once and run once per terminal GUID on a single open connection.
	Using connection As Data.Common.DbConnection = helper.DB.CreateConnection
		connection.Open()
		Using cmd As Data.Common.DbCommand = builder.BuildDbCommand
			cmd.Connection = connection
			For Each parentGuid As Guid In guidList
				' The terminal filter produces the command's first parameter, and its value is set
				' to each GUID in turn before each run.
				cmd.Parameters.Item(0).Value = parentGuid
				cmd.ExecuteNonQuery()
			Next
		End Using
	End Using

	' The base delete runs only after the detail rows are gone. If no GUIDs were collected, it
	' still runs.
	MyBase.DoDelete(p_modelState)

End Sub
#End Region

End Class
