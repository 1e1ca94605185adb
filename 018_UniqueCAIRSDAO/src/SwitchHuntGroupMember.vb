' Data access for switch hunt group member records, built on DAOBase with a helper configured by
' the shared Settings function. Insert, update and delete take their transaction and connection
' from the model state, and select filters by GUID. The PerformSync action reads staged sync rows
' and, per row state, sends a new insert, delete or update request back through ProcessRequest
' under this class's own action keys. It then rewrites the directory line property with a group
' name and marks each staged row as in sync or as an error. An emptied group is also deleted.
Imports Unique.CAIRS.DAO
Namespace Global.Unique.CAIRS.DAO
	Public Class SwitchHuntGroupMember
		Inherits DAOBase

#Region " Properties"
		''' <summary>
		''' Shared across all instances and replaced by Settings on every construction, so it always
		''' holds the most recently created action object.
		''' </summary>
		Private Shared m_actionClass As Common.Actions.SwitchHuntGroupMember
#End Region
		
#Region "Constructors"
		Public Sub New()
			' Settings is Shared so it can run inside the MyBase.New argument, before the instance
			' exists.
			MyBase.New(Settings())
		End Sub
		Public Sub New(ByVal privileges As Common.Privileges)
			MyBase.New(Settings())
			' These privileges are what the sync helpers pass to ProcessRequest; the parameterless
			' constructor does not set them here.
			m_UserPrivs = privileges
		End Sub
#End Region

#Region "Methods"
		''' <summary>
		''' Besides building the helper, this reassigns the shared m_actionClass, whose DisplayList
		''' supplies both the parent GUID field name and the list class below.
		''' </summary>
		Private Shared Function Settings() As DAOBaseHelper
			'setup class specific variables
			m_actionClass = New Common.Actions.SwitchHuntGroupMember
			Dim p_DAOBaseHelper As New DAOBaseHelper(m_actionClass, "Switch Hunt Group Member")
			p_DAOBaseHelper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
			p_DAOBaseHelper.SourceSchema = New Common.Schema.SwitchHuntGroupMemberHiPath
			p_DAOBaseHelper.Displays.InsertUpdate = "SwitchHuntGroupMember.InsertUpdate"
			p_DAOBaseHelper.Displays.ListClass = m_actionClass.DisplayList
			Return p_DAOBaseHelper
		End Function
		Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
			' Only the PerformSync key is handled here; every other key is passed on to the base
			' class.
			Select Case p_modelState.ActionKey
				Case "SwitchHuntGroupMember.UPDATE.PerformSync"
					Do_PerformSync(p_modelState, m_userPrivs)
				Case Else
					MyBase.ManageCustomActionKey(p_modelState)
			End Select
		End Sub

    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
      ' The caller must place the open transaction and connection under "DBTransaction" and
      ' "DBConnection" before requesting a delete; insert and update need the same.
      Me.Transaction = p_ModelState.HashTable.Item("DBTransaction")
      Me.Connection = p_ModelState.HashTable.Item("DBConnection")
      MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
      Me.Transaction = p_modelState.HashTable.Item("DBTransaction")
      Me.Connection = p_modelState.HashTable.Item("DBConnection")
      MyBase.DoInsert(p_modelState)
    End Sub

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
			Dim p_SearchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
			' Builds a single AND group matching the GUID column to the "GUID" entry, so the
			' result holds at most the rows with that key.
			p_SearchGroup.AddItemToSearch(New Utilities.Search.Item(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.GUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
			Dim p_ds As DataSet = MyBase.DoList_WithSearch(p_modelState, p_SearchGroup)
			' DoOutOfSync reads this DataSet back after its SELECT request.
			p_modelState.HashTable.Add("DataSet", p_ds)
		End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
      Me.Transaction = p_modelState.HashTable.Item("DBTransaction")
      Me.Connection = p_modelState.HashTable.Item("DBConnection")
      MyBase.DoUpdate_UpdateData(p_modelState, True)
		End Sub

		''' <summary>
		''' Runs the sync for the GUID in the model state; both "GUID" and "SwitchGUID" must be
		''' present, or it throws before touching any record.
		''' </summary>
		Public Sub Do_PerformSync(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges)

			'==========================================================
			' Description: Perform synchronization
			'==========================================================

			If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
			If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")

			'optional -- defaults to 'ALL' if not specified
			Dim p_RecToSync As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.All
			If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
				p_RecToSync = p_modelState.HashTable("SwitchDataSync.RecordsToSync")
			End If

			Dim p_GUID As Guid = CType(p_modelState.HashTable("GUID"), System.Guid)
			m_userPrivs = p_userPrivs

			' Fetches the staged rows from SwitchHuntGroupMemberDataSyncHiPath for this GUID,
			' filtered by p_RecToSync.
			Dim p_switchSyncTable As DataTable = SwitchSync.GetRecordsToSync(p_GUID, "SwitchHuntGroupMemberDataSyncHiPath", "GUID", p_RecToSync)

			Dim p_SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), System.Guid)
			'optional - defaults to False if not specified
			Dim p_AutoUpdate As Boolean
			If Not p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
				p_AutoUpdate = False
			Else
				p_AutoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
			End If

			'loop thru all the records to process
			For i As Integer = 0 To p_switchSyncTable.Rows.Count - 1
				Dim p_row As DataRow = p_switchSyncTable.Rows.Item(i)

				Try
					' States other than the three listed do nothing but are still marked in sync
					' below.
					Select Case CType(p_row.Item("Record_State"), Integer)
						Case DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS
							DoNotInCAIRS(p_row)
						Case DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch
							DoNotInSwitch(p_row)
						Case DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync
							DoOutOfSync(p_row)
					End Select

					' Reached only when the handler did not throw.
					SwitchSync.SetRecordToInSync(CType(p_row.Item("GUID"), System.Guid), "SwitchHuntGroupMemberDataSyncHiPath")

				Catch ex As Exception
					'Set to Error State
					Dim p_Status As String
					' An existing status is kept and the exception appended after a semicolon,
					' e.g. "X" becomes "X;EXCEPTION: msg".
					If p_row.Item("Status") Is DBNull.Value Then
						p_Status = "EXCEPTION: " & ex.Message
					Else
						p_Status = CType((p_row.Item("Status").ToString() + ";EXCEPTION: " + ex.Message), String)
					End If
					SwitchSync.SetRecordToError(CType(p_row.Item("GUID"), System.Guid), "SwitchHuntGroupMemberDataSyncHiPath", p_Status)
				End Try
			Next
		End Sub

		''' <summary>
		''' Builds a one-row table from the schema, filling each column from the same-named staged
		''' column, and inserts it through an INSERT request. A schema column missing from the
		''' staged row throws, which the sync loop records as an error.
		''' </summary>
		Private Sub DoNotInCAIRS(ByVal record As DataRow)
			Dim p_SwitchHuntGroupMember As New Common.Schema.SwitchHuntGroupMemberHiPath
			Dim p_DataTable As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(p_SwitchHuntGroupMember, False, False)
			Dim p_newRow As DataRow = p_DataTable.NewRow
			For i As Integer = 0 To p_DataTable.Columns.Count - 1
				Dim p_ColumnName As String = p_DataTable.Columns(i).ColumnName
				If p_ColumnName = "GUID" Then
					' The staged row's own GUID column is its sync key, so the member key comes
					' from the table name plus "GUID".
					p_ColumnName = p_SwitchHuntGroupMember.TableName & "GUID"
				End If
				p_newRow(i) = record(p_ColumnName)
			Next
			p_DataTable.Rows.Add(p_newRow)
			Dim p_DS As New DataSet
			p_DS.Tables.Add(p_DataTable)
			Dim p_modelState As New Utilities.ModelState("SwitchHuntGroupMember.INSERT")
			p_modelState.HashTable.Add("DataSet", p_DS)
			ProcessRequest(p_modelState, m_userPrivs)

			' Refreshes the directory line property for the line named in the staged row.
			DoDirLinePropertyUpdates(record(p_SwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.DirectoryLineGUID, False)), record(p_SwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.GUID, False)))

		End Sub

		''' <summary>
		''' Deletes the CAIRS record, checks whether the group has any members left, then clears the
		''' directory line's group name by passing Guid.Empty.
		''' </summary>
		Private Sub DoNotInSwitch(ByVal record As DataRow)
			Dim p_GUID As Guid = record("SwitchHuntGroupMemberHiPathGUID_CAIRS")
			Dim p_SwitchHuntGroupMemberHiPathGUID_Switch As Guid = record(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.GUID.ToString & "_CAIRS")
			Dim p_modelState As New Utilities.ModelState("SwitchHuntGroupMember.DELETE")
			p_modelState.HashTable.Add("GUID", p_GUID)
			
			ProcessRequest(p_modelState, m_userPrivs)
			FindMembersToGroup(p_SwitchHuntGroupMemberHiPathGUID_Switch)

			DoDirLinePropertyUpdates(record(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.DirectoryLineGUID.ToString & "_CAIRS"), Guid.Empty)

		End Sub

		''' <summary>
		''' The group is deleted only when no member rows and no staged sync rows still reference
		''' it.
		''' </summary>
		Private Sub FindMembersToGroup(ByVal groupGUID As Guid)
			Dim dt As DataTable = DoListByGroup(groupGUID)
			If dt.Rows.Count = 0 Then
				dt = DoListDataSyncRecsByGroupState(groupGUID)
				If dt.Rows.Count = 0 Then
					DeleteSwitch_HuntGroup_GUID(groupGUID)
				End If
			End If
		End Sub

		''' <summary>
		''' Lists staged sync rows whose SwitchHuntGroupGUID equals groupGuid, so groups referenced
		''' only by pending sync rows survive.
		''' </summary>
		Public Function DoListDataSyncRecsByGroupState(ByVal groupGuid As Guid) As DataTable
			Dim p_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
			Dim p_command As New DAOHelper.DAOCommandBuilder(p_DAOHelper)
			p_command.AddRawSQLText("SELECT * FROM SwitchHuntGroupMemberDataSyncHiPath WHERE ")
			p_command.AddSQLExpression(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID.ToString, "=", groupGuid, DbType.Guid)

			Dim dt As New DataTable
			dt.Load(p_DAOHelper.DB.ExecuteReader(p_command.BuildDbCommand(True)))

			Return dt
		End Function

		Private Sub DeleteSwitch_HuntGroup_GUID(ByVal switchHuntGroupGUID As Guid)
			Try
				Dim Rows_Affected As Integer
				Dim p_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
				Dim p_Connection As Data.Common.DbConnection = p_DAOHelper.DB.CreateConnection

				Dim Cmd As Data.Common.DbCommand = DeleteSwitch_HuntGroup_GUIDCommand(CType(p_DAOHelper, DAOHelper), switchHuntGroupGUID)
				Rows_Affected = p_DAOHelper.DB.ExecuteNonQuery(Cmd)

			Catch ex As Exception
				' Wraps any failure with the group GUID in the message and keeps the original as
				' the inner exception.
				Throw New Exception("Error in DeleteSwitch_HuntGroup_GUID, " & switchHuntGroupGUID.ToString, ex)
			End Try
		End Sub
		''' <summary>
		''' Builds a parameterized DELETE on the hunt group table matching its GUID column to
		''' switchHuntGroupGUID.
		''' </summary>
		Private Function DeleteSwitch_HuntGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchHuntGroupGUID As Guid) As Data.Common.DbCommand
			Dim command As New DAOHelper.DAOCommandBuilder(CType(doHelper, DAOHelper))
			Dim SwitchHuntGroup As New Common.Schema.SwitchHuntGroupHiPath

			command.AddRawSQLText("DELETE FROM " & SwitchHuntGroup.TableName)
			command.AddRawSQLText(" WHERE ")
			command.AddSQLExpression(SwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroupHiPath.Fields.GUID, False), "=", switchHuntGroupGUID, DbType.Guid)

			Return command.BuildDbCommand(True)
		End Function

		''' <summary>
		''' Loads the current record via a SELECT request and overwrites every column of its first
		''' row with staged values, mapping GUID as in DoNotInCAIRS. It then sends the same model
		''' state again under the UPDATE key. If the select finds no row, Rows(0) throws and the
		''' loop records the error.
		''' </summary>
		Private Sub DoOutOfSync(ByVal record As DataRow)
			Dim p_SwitchHuntGroupMember As New Common.Schema.SwitchHuntGroupMemberHiPath
			Dim p_guid As Guid = record(p_SwitchHuntGroupMember.TableName & "GUID")
			Dim p_modelState As New Utilities.ModelState("SwitchHuntGroupMember.SELECT")
			p_modelState.HashTable.Add("GUID", p_guid)
			ProcessRequest(p_modelState, m_UserPrivs)

			Dim p_DT As DataTable = CType(p_modelState.HashTable("DataSet"), Data.DataSet).Tables("SwitchHuntGroupMemberHiPath")
			For i As Integer = 0 To p_DT.Columns.Count - 1
				Dim p_columnName As String = p_DT.Columns(i).ColumnName
				If p_columnName = "GUID" Then
					p_columnName = p_SwitchHuntGroupMember.TableName & "GUID"
				End If
				p_DT.Rows(0).Item(i) = record(p_columnName)
			Next
			' Reusing the model state sends the edited DataSet from the select to the update.
			p_modelState.ActionKey = "SwitchHuntGroupMember.UPDATE"
			ProcessRequest(p_modelState, m_userPrivs)

			DoDirLinePropertyUpdates(record(p_SwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.DirectoryLineGUID, False)), record(p_SwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.GUID, False)))
		End Sub
		Private Sub DoDirLinePropertyUpdates (ByVal dirlineGUID As Guid, ByVal switchHuntGroupGUID As Guid)

			Dim p_groupName As String

			' Guid.Empty means clear, so the property is set to an empty group name.
			If switchHuntGroupGUID = Guid.Empty Then
				p_groupName = ""
			Else
				p_groupName = SwitchHuntGroup.GetGroupName(switchHuntGroupGUID)
			End If

			Dim p_DirLinePropGUID As Guid = DirectoryLine.GetDirLinePropGUID(dirlineGUID)

			' Lines with no property record are left unchanged.
			If p_DirLinePropGUID <> Guid.Empty Then
				DirectoryLineProperties.UpdateDirLineProp(p_DirLinePropGUID, p_groupName)
			End If

		End Sub

    ''' <summary>
    ''' Lists current member rows for a group; FindMembersToGroup checks this first before the
    ''' staging table.
    ''' </summary>
    Public Function DoListByGroup(ByVal groupGuid As Guid) As DataTable
      Dim p_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim p_command As New DAOHelper.DAOCommandBuilder(p_DAOHelper)
      p_command.AddRawSQLText("SELECT * FROM SwitchHuntGroupMemberHiPath WHERE ")
      p_command.AddSQLExpression(Common.Schema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID.ToString, "=", groupGuid, DbType.Guid)

      Dim dt As New DataTable
      dt.Load(p_DAOHelper.DB.ExecuteReader(p_command.BuildDbCommand(True)))

      Return dt
    End Function

#End Region
	End Class


End Namespace
