' Provides data access for call pickup group members, with table, action keys and display names
' set up by the shared Settings helper. Insert, update and delete run on the connection and
' transaction the caller places in the model state. Select, insert-begin and data-sync views build
' display data with a drop-down filter keyed on the parent GUID. Do_PerformSync reads the unsynced
' rows for one record and replays each one through ProcessRequest as an insert, delete or
' select-then-update, then marks the row in sync or in error. m_UserPrivs and m_settings are
' instance state shared by every request, and DoList rewrites m_settings.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Remedy.DTO
Imports Unique.SwitchAPI.Configuration
Imports Unique.Utilities
Imports Unique.Utilities.TraceHelper
Imports Unique.Utilities.WebTools

Public Class CallPickUpGroupMember : Inherits DAOBase
	Sub New()
		' Settings() runs once per construction, so each instance gets its own helper object.
		MyBase.New(Settings())

	End Sub
	''' <summary>
	''' These privileges are stored in m_UserPrivs, which every display build and nested
	''' ProcessRequest call in this class reads.
	''' </summary>
	Sub New(ByVal privileges As Privileges)
		MyBase.New(Settings())
		Me.m_UserPrivs = privileges
	End Sub
	''' <summary>
	''' Sorts by Pattern, links rows to their parent through CallPickUpGroupGUID, and maps each
	''' standard operation to the action and display keys used below.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim daoSettings As New DAOBase.DAOBaseHelper("Call Pickup Group Member", DAOBase.DAOBaseHelper.Options.None)
		daoSettings.PrimarySortField = Schema.CallPickUpGroupMember.Fields.Pattern.ToString
		daoSettings.ParentGuidFieldName = Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString
		daoSettings.SourceSchema = New Schema.CallPickUpGroupMember
		daoSettings.Actions.SelectKey = "CallPickUpGroupMember.SELECT"
		daoSettings.Actions.InsertKey = "CallPickUpGroupMember.INSERT"
		daoSettings.Actions.DeleteKey = "CallPickUpGroupMember.DELETE"
		daoSettings.Actions.UpdateKey = "CallPickUpGroupMember.UPDATE"
		daoSettings.Actions.ListKey = "CallPickUpGroupMember.LIST"
		daoSettings.Actions.InsertBeginKey = "CallPickUpGroupMember.INSERT.BEGIN"
		daoSettings.Displays.InsertUpdate = "CallPickUpGroupMember.InsertUpdate"
		daoSettings.Displays.List = "CallPickUpGroupMember.List"
		daoSettings.SkipRecordLockOnSelect = True
		Return daoSettings
	End Function

	''' <summary>
	''' Handles three custom action keys; any other key falls through to the base class.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "CallPickUpGroupMember.SELECT.ByButton"
				Me.DoSelectByButton(p_modelState)
			Case "CallPickUpGroupMember.UPDATE.PERFORMSYNC"
				Me.Do_PerformSync(p_modelState, Me.m_UserPrivs)
			Case "CallPickUpGroupMember.INSERT.DataSyncProjView"
				Me.Do_DataSyncProjView(p_modelState, Me.m_UserPrivs)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' Adds one CallPickUpGroupGUID = SetID item per SetButton row, joined with AND. It then
	''' appends the resulting tables to the caller's DataSet.
	''' </summary>
	Private Sub DoSelectByButton(ByVal modState As ModelState)
		Dim dsConfig As DataSet = CType(modState.HashTable.Item("DataSet"), DataSet)
		Dim setButtonSearchGroup As New Search.Group(Search.SearchOperator.[AND])
		For Each ryButtonRow As DataRow In dsConfig.Tables("SetButton").Rows
			setButtonSearchGroup.AddItemToSearch(New Search.Item(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString, "=", ryButtonRow.Item(Schema.SetButton.Fields.SetID.ToString), DbType.Guid, ""))
		Next
		Dim dh As New DisplayBuilderHelper
		Dim schemaSearchGroup As New Search.Group(Search.SearchOperator.And)
		schemaSearchGroup.AmbiguousParentSearchGuid = CType(modState.HashTable.Item("Ambiguous_GUID"), Guid)
		Dim dataSet As DataSet = dh.BuildDisplayDataByUserPrivileges("CallPickUpGroupMember.InsertUpdate", Me.m_UserPrivs, setButtonSearchGroup, Nothing, schemaSearchGroup)
		' Each table is copied because a DataTable that already belongs to one DataSet cannot be
		' added to another.
		For Each ryTable As DataTable In dataSet.Tables
			dsConfig.Tables.Add(ryTable.Copy)
		Next


	End Sub
	'This is hear to set the transaction to the transaction passed in
	Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
		' Binds the operation to the caller's connection and transaction, so the insert commits or
		' rolls back with the caller's other work.
		Me.Transaction = CType(p_modelState.HashTable.Item("DBTransaction"), DbTransaction)
		Me.Connection = CType(p_modelState.HashTable.Item("DBConnection"), DbConnection)
		MyBase.DoInsert(p_modelState)
	End Sub
	Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
		Me.Transaction = CType(p_ModelState.HashTable.Item("DBTransaction"), DbTransaction)
		Me.Connection = CType(p_ModelState.HashTable.Item("DBConnection"), DbConnection)
		MyBase.DoDelete(p_ModelState)
	End Sub
	Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
		'this is here to set the transaction  to the one passed in
		Me.Transaction = CType(p_modelState.HashTable.Item("DBTransaction"), DbTransaction)
		Me.Connection = CType(p_modelState.HashTable.Item("DBConnection"), DbConnection)
		MyBase.DoUpdate_UpdateData(p_modelState, True)

	End Sub
	Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
		' Parsing through ToString accepts either a Guid or a GUID string. Parent_GUID, by
		' contrast, must already hold a Guid.
		Dim recordGuid As Guid = New Guid(p_modelState.HashTable.Item("GUID").ToString)
		Dim callPickupGuid As Guid = CType(p_modelState.HashTable.Item("Parent_GUID"), Guid)
		Dim dh As New DisplayBuilderHelper
		Dim ds As DataSet = dh.BuildDisplayDataByUserPrivileges(Me.m_settings.Displays.InsertUpdate, m_UserPrivs, recordGuid, "GUID", Me.BuildDropDownSearchGroup(callPickupGuid))
		' DoOutOfSync reads the selected row back from this DataSet key.
		p_modelState.HashTable.Item("DataSet") = ds
	End Sub


	Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Unique.Utilities.ModelState)
		Dim displaybuilder As New DisplayBuilderHelper
		Dim callPickupGuid As Guid = CType(p_modelState.HashTable.Item("Parent_GUID"), Guid)
		' Builds an empty schema for a new member. The same drop-down filter as DoSelect narrows
		' the drop-downs to the parent.
		Dim ds As DataSet = displaybuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, Me.m_settings.Displays.InsertUpdate, Me.m_UserPrivs, Me.BuildDropDownSearchGroup(callPickupGuid))

		p_modelState.HashTable.Item("DataSet") = ds
	End Sub


	''' <summary>
	''' Go get the drop down information
	''' </summary>
	''' <remarks></remarks>
	Public Sub GetDropDowns(ByVal ds As DataSet, ByVal switchGuid As Guid, ByVal p_modelState As ModelState)
		Dim p As New Schema.CallPickUpGroupMember
		Dim dds As New DropDowns(ds, p.TableName, Me.m_UserPrivs, p_modelState)
		Dim schemaSearchGroup As New Search.Group(Search.SearchOperator.And)
		schemaSearchGroup.AmbiguousParentSearchGuid = switchGuid
		dds.BuildDropDown("CallPickUpGroupMember.InsertUpdate", p, Nothing, schemaSearchGroup, p_modelState, Nothing)
	End Sub
	''' <summary>
	''' Builds a single SwitchGUID = value item, qualified with the DirectoryLine table name.
	''' Callers pass the value they hold under Parent_GUID.
	''' </summary>
	Private Function BuildDropDownSearchGroup(ByVal switchGUID As Guid) As Search.Group
		Dim dl As New Schema.DirectoryLine
		Dim sgDirectoryLine As New Search.Group()
		Dim siAmbiguousField As New Search.Item(Schema.CallPickUpGroup.Fields.SwitchGUID.ToString(), Search.Operative.Equal, switchGUID, DbType.Guid, dl.TableName)
		sgDirectoryLine.Items.Add(siAmbiguousField)
		Return sgDirectoryLine
	End Function
	Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
		' Switches this instance's settings to the member view, sorted by Directory_Number. Later
		' requests on the same instance that read m_settings see the view schema.
		Me.m_settings.ParentGuidFieldName = Schema.View.CallPickUpGroupMemberView.Fields.CallPickUpGroupGUID.ToString
		Me.m_settings.SourceSchema = New Schema.View.CallPickUpGroupMemberView
		Me.m_settings.PrimarySortField = Schema.View.CallPickUpGroupMemberView.Fields.Directory_Number.ToString
		MyBase.DoList(p_modelState)
	End Sub

	Sub Do_DataSyncProjView(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
		Dim displaybuilder As New DisplayBuilderHelper
		Dim callPickupGuid As Guid = CType(p_modelState.HashTable.Item("Parent_GUID"), Guid)
		' The display name gets a suffix, for example
		' "CallPickUpGroupMember.InsertUpdate.DataSyncProjView".
		Dim ds As DataSet = displaybuilder.BuildDisplaySchemaByUserPrivileges(p_modelState,
																			  Me.m_settings.Displays.InsertUpdate &
																			  ".DataSyncProjView",
																			  Me.m_UserPrivs,
																			  Me.BuildDropDownSearchGroup(callPickupGuid))

		p_modelState.HashTable.Item("DataSet") = ds

	End Sub

	''' <summary>
	''' Both GUID and SwitchGUID must be present in the hash table, or an exception is thrown before
	''' any work starts.
	''' </summary>
	Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
		If Not p_modelState.HashTable.Contains("GUID") Then
			Throw New ArgumentNullException("GUID is a required field")
		End If

		If Not p_modelState.HashTable.Contains("SwitchGUID") Then
			Throw New NullReferenceException("SwitchGUID is a required field")
		End If

		Dim recordguid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
		' Replacing m_UserPrivs makes the nested insert, delete and update requests run with the
		' caller's privileges.
		Me.m_UserPrivs = p_userPrivs

		' Get all the data table of all records in CAIRS, and in Switch
		Dim syncTable As DataTable = SwitchSync.GetRecordsToSync(recordguid, "CallPickUpGroupDataSync", "GUID", DTO.Table.SwitchSyncProject.RecordsToSync.UnSynced)
		Dim switchGuid As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

		Dim doAutoUpdate As Boolean
		' When the AutoUpdate key is absent, the flag defaults to False.
		If Not p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
			doAutoUpdate = False
		Else
			doAutoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
		End If

		For i As Integer = 0 To (syncTable.Rows.Count - 1)
			' Do the insert or update
			Try
				' Record_State 2 inserts the row into CAIRS, 3 deletes the CAIRS record, and 1
				' overwrites it. Any other value does nothing, but the row is still marked in
				' sync.
				If CType(syncTable.Rows(i).Item("Record_State"), Integer) = 2 Then
					Me.DoNotInCAIRS(syncTable.Rows(i))
				ElseIf CType(syncTable.Rows(i).Item("Record_State"), Integer) = 3 Then
					Me.DoNotInSwitch(syncTable.Rows(i))
				ElseIf CType(syncTable.Rows(i).Item("Record_State"), Integer) = 1 Then
					Me.DoOutOfSync(syncTable.Rows(i))
				End If
				SwitchSync.SetRecordToInSync(CType(syncTable.Rows(i).Item("GUID"), Guid),
											 "CallPickUpGroupDataSync")
			Catch ex As Exception
				Dim errorMesages As String
				If syncTable.Rows(i).Item("Status") Is DBNull.Value Then
					errorMesages = "EXCEPTION: " & ex.Message
				Else
					errorMesages = syncTable.Rows(i).Item("Status").ToString & ";EXCEPTION: " & ex.Message
				End If
				SwitchSync.SetRecordToError(CType(syncTable.Rows(i).Item("GUID"), Guid), "CallPickUpGroupDataSync", errorMesages)
			End Try
		Next

	End Sub

	''' <summary>
	''' Loads the feature-key-map display for the member GUID. Failures are stored on
	''' p_modelState.Exception rather than thrown.
	''' </summary>
	Public Sub Do_SelectFKMFeatureIndex(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
		Dim dh As New DisplayBuilderHelper
		Dim fkmFeatureIndexSch As New Schema.FeatureKeyMapFeatIndex
		Dim callPickupGuid As Guid = CType(p_modelState.HashTable.Item("Parent_GUID"), Guid)
		Dim callPickupMemberGuid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
		Try
			Dim featureKeyMapFeatIndexDS As DataSet = dh.BuildDisplayDataByUserPrivileges("FeatureKeyMapFeatureIndex.Select",
																					   Me.m_UserPrivs,
																					   New System.Guid(
																						   p_modelState.HashTable.Item(
																							   "GUID").ToString), "GUID")

			p_modelState.HashTable.Item("DataSet") = featureKeyMapFeatIndexDS
		Catch ex As Exception
			p_modelState.Exception = ex
		End Try
	End Sub

	Private Sub DoNotInCAIRS(ByVal [record] As DataRow)
		Dim patternSchema As New Schema.CallPickUpGroupMember
		' Builds an empty one-row table that has the member schema's columns.
		Dim patternDT As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(patternSchema, False, False)
		Dim newPatternRow As DataRow = patternDT.NewRow

		For j As Integer = 0 To (patternDT.Columns.Count - 1)
			Dim columnName As String = patternDT.Columns(j).ColumnName
			' The sync row carries the key under TableName & "GUID" rather than "GUID". Any other
			' column missing from the sync row makes DataRow.Item throw, and the row goes to the
			' error path.
			If columnName = "GUID" Then
				columnName = patternSchema.TableName & "GUID"
			End If
			newPatternRow(j) = [record].Item(columnName)
		Next
		patternDT.Rows.Add(newPatternRow)

		Dim patternDS As New DataSet()
		patternDS.Tables.Add(patternDT)

		' Inserts through the normal action pipeline, so DoInsert runs with this new model state.
		Dim modStateDN As New ModelState("CallPickUpGroupMember.INSERT")
		modStateDN.HashTable.Add("DataSet", patternDS)
		Me.ProcessRequest(modStateDN, Me.m_UserPrivs)
	End Sub

	Private Sub DoNotInSwitch(ByVal [record] As DataRow)
		' The CAIRS record's key comes from the TblName & "GUID_CAIRS" column, and that record is
		' deleted.
		Dim patternGuid As Guid = CType([record].Item(Schema.CallPickUpGroupMember.TblName & "GUID_CAIRS"), Guid)
		Dim modStateDN As New ModelState("CallPickUpGroupMember.DELETE")
		modStateDN.HashTable.Add("GUID", patternGuid)
		Me.ProcessRequest(modStateDN, Me.m_UserPrivs)
	End Sub

	Private Sub DoOutOfSync(ByVal [record] As DataRow)
		Dim cg As New Schema.CallPickUpGroupMember()
		Dim recordGuid As Guid = CType(record.Item(cg.TableName & "GUID"), Guid)
		' Selects the current record first, so the update is based on the full row and its display
		' data.
		Dim modStateDOF As New ModelState("CallPickUpGroupMember.SELECT")
		modStateDOF.HashTable.Add("GUID", recordGuid)
		Me.ProcessRequest(modStateDOF, Me.m_UserPrivs)
		Dim cgDT As DataTable = CType(modStateDOF.HashTable.Item("DataSet"), DataSet).Tables(Schema.CallPickUpGroupMember.TblName)

		For j As Integer = 0 To (cgDT.Columns.Count - 1)
			Dim columnName As String = cgDT.Columns(j).ColumnName
			If columnName = "GUID" Then
				columnName = cg.TableName & "GUID"
			End If
			' Overwrites only the first row. The select must therefore return at least one row, or
			' this line throws and the sync row is marked in error.
			cgDT.Rows(0)(j) = [record].Item(columnName)
		Next

		' Reuses the same model state, with its loaded DataSet, and changes only the action key to
		' run the update.
		modStateDOF.ActionKey = "CallPickUpGroupMember.UPDATE"

		Me.ProcessRequest(modStateDOF, Me.m_UserPrivs)
	End Sub

End Class 'CallPickUpGroupMember
