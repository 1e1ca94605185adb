' Maps switch report rows onto internal port detail, hunt group member and speed dial group rows,
' and holds a set of reusable query commands for feature keys. Each comparison class overrides
' ComparisonBase hooks: BeforeBeginCompare fills a Hashtable cache of group name to group GUID for
' the switch, GetCurrentResults reads the rows already stored, GetFilterFields names the key
' columns used to pair rows, and InsertValueIntoRow resolves group and lookup columns for one
' report row. When a group name from the report is not in the cache, a new group row is inserted
' through the matching DAO's ProcessRequest, and its GUID is added to the cache so later rows with
' the same name reuse it. FeatureKeyMapCommand builds three parameterized commands once; callers
' set parameters through properties, execute as often as needed, then dispose the whole set.
Imports System.Data.Common
Imports System.Linq
Imports Unique.CoreBase
Imports Infragistics.Documents.Report
Imports Unique.UtilityBase
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports SyncSchema = Unique.CAIRS.Common.Schema

Partial Public Class SwitchSync
	Implements IDAOHandler

#Region " Inner Classes "

	Partial Public Class ComparisonPortDetail
		Inherits ComparisonBase

		''' <summary>
		''' Cache of port group name to port group GUID. No code in this class fills it, so a caller
		''' must assign it through PortGroups before InsertValueIntoRow runs.
		''' </summary>
		Private m_portGroups As Hashtable

		Public Property PortGroups As Hashtable
			Get
				Return m_portGroups
			End Get
			Set(value As Hashtable)
				m_portGroups = value
			End Set
		End Property

		''' <summary>
		''' Only the port group GUID column is handled here; every other column goes to the base
		''' implementation. The group name is taken, in order, from a report column named
		''' externalName, from an expression, or from the association's default value.
		''' </summary>
		Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As DataRow, ReportResultsRow As DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As DataRow, ByVal prefetchData As Object)
			' The column is added to InternalColumnsToCompare at most once, so the computed GUID
			' takes part in the comparison.
			If internalName = SyncSchema.PortDetail.Fields.PortGroupGUID.ToString Then
				'Get or insert port group
				If Not syncData.InternalColumnsToCompare.Contains(internalName) Then syncData.InternalColumnsToCompare.Add(internalName)
				Dim portGroup As String = ""
				If reportRow.Table.Columns.Contains(externalName) Then
					' Trimming makes " PG1 " and "PG1" use the same cache key; Hashtable string
					' keys are still case-sensitive, so "pg1" would be a separate group.
					portGroup = reportRow(externalName).ToString.Trim
				ElseIf ContainsExpression(externalName) Then
					portGroup = GetValueFromExpression(reportRow, externalName)
				Else
					' A non-null default is written straight into the result and the cache is
					' skipped. With a DBNull default, portGroup stays "" and falls through to the
					' lookup below, so an empty name is looked up or inserted like any other.
					If Not association(SyncSchema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) Is System.DBNull.Value Then
						'no access to a port-group column, so use the default value as the port group to insert.
						Dim tmp As Object = association(SyncSchema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
						ReportResultsRow(internalName) = tmp
						Return
					End If
				End If

				' A cache hit reuses the stored GUID; a miss creates the group in the database
				' first.
				If PortGroups.Contains(portGroup) Then
					ReportResultsRow(internalName) = PortGroups.Item(portGroup)
				Else
					'insert a new port group when one does not exist.
					Dim insertPGGuid As Guid = Guid.NewGuid
					' Builds a one-row table from the PortGroup schema carrying the new GUID, the
					' switch being synced and the report's group name.
					Dim dtPortGroup As DataTable = SyncSchema.Helpers.Utility.GetDataTableFromSchema(New SyncSchema.PortGroup, False)
					Dim drNewPortGroup As DataRow = dtPortGroup.NewRow
					drNewPortGroup("GUID") = insertPGGuid
					drNewPortGroup(SyncSchema.PortGroup.Fields.SwitchGUID.ToString) = SyncArgs.SwitchGuid
					drNewPortGroup(SyncSchema.PortGroup.Fields.Port_Group_Name.ToString) = portGroup
					dtPortGroup.Rows.Add(drNewPortGroup)
					Dim dsToInsert As New DataSet
					dsToInsert.Tables.Add(dtPortGroup)

					' The insert is requested by a ModelState named "PortGroup.INSERT" carrying
					' the DataSet under the key "DataSet", run with the sync user's privileges.
					Dim ms As New ModelState("PortGroup.INSERT")
					ms.HashTable.Add("DataSet", dsToInsert)
					Dim daoPG As New PortGroup
					daoPG.ProcessRequest(ms, SyncArgs.UserPrivileges)

					' The cache is updated only after ProcessRequest returns, so if the insert
					' throws, the name stays uncached; once added, later rows with the same name
					' reuse this GUID instead of inserting again.
					PortGroups.Add(portGroup, insertPGGuid)
					ReportResultsRow(internalName) = PortGroups.Item(portGroup)
				End If
			Else
				MyBase.InsertValueIntoRow(reportRow, ReportResultsRow, syncData, internalName, externalName, association, prefetchData)
			End If

		End Sub
	End Class

	''' <summary>
	''' Compares hunt group members of a switch. Members are paired by position within their group,
	''' and both the group GUID and the directory number GUID are resolved per report row.
	''' </summary>
	Friend Class ComparisonSwitchHuntGroupMember
		Inherits ComparisonBase

		' Switch Hunt Group by Name 
		Private m_SwitchHuntGroup As Hashtable
		''' <summary>
		''' Report column holding the directory number, or "" when the association maps it through
		''' an expression that must be evaluated per row.
		''' </summary>
		Private m_memberCol As String
		''' <summary>
		''' Association row whose internal column is DirectoryNumber, found in BeforeBeginCompare.
		''' </summary>
		Private m_memberRow As DataRow
		Private m_positionCol As String

		Public Property SwitchHuntGroups As Hashtable
			Get
				Return m_SwitchHuntGroup
			End Get
			Private Set(value As Hashtable)
				m_SwitchHuntGroup = value
			End Set
		End Property

		Public Property MemberColumn As String
			Get
				Return m_memberCol
			End Get
			Private Set(value As String)
				m_memberCol = value
			End Set
		End Property

		Public Property MemberRow As DataRow
			Get
				Return m_memberRow
			End Get
			Private Set(value As DataRow)
				m_memberRow = value
			End Set
		End Property

		Public Property PositionColumn As String
			Get
				Return m_positionCol
			End Get
			Private Set(value As String)
				m_positionCol = value
			End Set
		End Property

		Public Sub New(ByVal schemaObj As Unique.Utilities.IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
			MyBase.New(schemaObj, args, msSyncAction)
		End Sub

		''' <summary>
		''' Adds the renamed key column produced by GetCurrentResults to the standard ignore list,
		''' so stored row GUIDs are not compared against report values.
		''' </summary>
		Protected Overrides Function GetColumnsToIgnore() As System.Collections.Specialized.StringCollection
			Dim rtn As Collections.Specialized.StringCollection = GetStandardColumnsToIgnore()
			rtn.AddRange(New String() {"SwitchHuntGroupMemberHiPathGUID"})
			Return rtn
		End Function

		' Gets all the Current Hunt Group members for all Groups configured on the switch
		Protected Overrides Function GetCurrentResults(ByVal switchGuid As System.Guid) As System.Data.DataTable
			' Starts from an empty schema table and merges the members of each cached hunt group
			' into it, so it depends on BeforeBeginCompare having filled SwitchHuntGroups.
			Dim results As DataTable = SyncSchema.Helpers.Utility.GetDataTableFromSchema(New SyncSchema.SwitchHuntGroupMemberHiPath, False)
			Dim dtChild As DataTable
			Dim dmHuntGroup As DictionaryEntry

			For Each dmHuntGroup In SwitchHuntGroups
				Dim hmg As New SwitchHuntGroupMember
				dtChild = hmg.DoListByGroup(dmHuntGroup.Value)
				results.Merge(dtChild)
			Next

			' Renames the key column to table name plus "GUID"; when the table is named
			' SwitchHuntGroupMemberHiPath this matches the column listed in GetColumnsToIgnore.
			results.Columns.Item("GUID").ColumnName = results.TableName & "GUID"
			Return results
		End Function

		Protected Overrides Function GetFilterFields() As FilterFields
			' Rows pair on position and group GUID, so a member is identified by its slot in a
			' group, not by its directory number.
			Return FilterFields.NewFilter(New String() {SyncSchema.SwitchHuntGroupMemberHiPath.Fields.HuntGroupMemberPosition.ToString, _
												  SyncSchema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID.ToString})
		End Function

		Protected Overrides Sub BeforeBeginCompare()
			' Populate Hunt Groups and Find Member Row in Association Table
			Dim dao As New SwitchHuntGroup
			' Must run before GetCurrentResults and InsertValueIntoRow, which both read this cache
			' and MemberRow.
			SwitchHuntGroups = dao.SwitchHuntGroupsBySwitch(SyncArgs.SwitchGuid, SyncArgs.UserPrivileges)

			' Indexing the Select result with (0) requires an association row mapping
			' DirectoryNumber; with none, this raises an index error.
			MemberRow = Associations.Select(SyncSchema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & " = '" & SyncSchema.SwitchHuntGroupMemberHiPath.Fields.DirectoryNumber.ToString & "'")(0)

			If Not MemberRow(SyncSchema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is System.DBNull.Value Then
				' An expression cannot be read as a column name, so "" tells InsertValueIntoRow to
				' evaluate the expression for each row instead.
				If Me.ContainsExpression(MemberRow(SyncSchema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString) Then
					MemberColumn = ""
				Else
					MemberColumn = MemberRow(SyncSchema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString
				End If
			End If
		End Sub

		''' <summary>
		''' Unlike the port detail and speed dial classes, the group name here is always evaluated
		''' with GetValueFromExpression, with no plain column or default value branch.
		''' </summary>
		Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As System.Data.DataRow, ByVal ReportResultsRow As System.Data.DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As System.Data.DataRow, ByVal prefetchData As Object)
			If internalName = SyncSchema.SwitchHuntGroupMemberHiPath.Fields.SwitchHuntGroupGUID.ToString Then
				If Not syncData.InternalColumnsToCompare.Contains(internalName) Then syncData.InternalColumnsToCompare.Add(internalName)
				Dim evalValue As String
				Dim groupGuid As Guid
				evalValue = GetValueFromExpression(reportRow, externalName)

				If SwitchHuntGroups.Contains(evalValue) Then
					groupGuid = SwitchHuntGroups.Item(evalValue)
					' A cached Guid.Empty marks a group known by name but without an id; the row's
					' status field records it, and Guid.Empty is still written as the value.
					If groupGuid = Guid.Empty Then
						Me.PopulateStatusFieldWithMissingFieldInfo(ReportResultsRow, evalValue, internalName)
					End If
				Else
					' Insert Hunt Group Header and add to the SwitchHuntGroups
					' Create insert groupGuid
					groupGuid = Guid.NewGuid
					' Inserts the hunt group header with the new GUID, the switch and the
					' evaluated name as Hunt_Group_Name, then caches it so later members of the
					' same group reuse it.
					Dim dtHead As DataTable = SyncSchema.Helpers.Utility.GetDataTableFromSchema(New SyncSchema.SwitchHuntGroupHiPath, False)
					Dim drNew As DataRow = dtHead.NewRow
					drNew("GUID") = groupGuid
					drNew(SyncSchema.SwitchHuntGroupHiPath.Fields.SwitchGUID.ToString) = SyncArgs.SwitchGuid
					drNew(SyncSchema.SwitchHuntGroupHiPath.Fields.Hunt_Group_Name.ToString) = evalValue

					dtHead.Rows.Add(drNew)
					Dim dsInsert As New DataSet
					dsInsert.Tables.Add(dtHead)
					Dim ms As New ModelState("SwitchHuntGroup.INSERT")
					ms.HashTable.Add("DataSet", dsInsert)
					Dim daoHG As New SwitchHuntGroup
					daoHG.ProcessRequest(ms, SyncArgs.UserPrivileges)

					' add members to the cache
					SwitchHuntGroups.Add(evalValue, groupGuid)
				End If
				ReportResultsRow(internalName) = groupGuid
			ElseIf internalName = SyncSchema.SwitchHuntGroupMemberHiPath.Fields.DirectoryNumber.ToString Then
				' Find Directory Number GUID
				Dim dnLookup As Object
				' The directory number is looked up in the database for every row; results are not
				' cached, so each member costs one query.
				Dim dnVal As String
				If MemberColumn = "" Then
					dnVal = GetValueFromExpression(reportRow, MemberRow(SyncSchema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString)
				Else
					dnVal = reportRow(MemberColumn).ToString
				End If

				dnLookup = GetDirectoryLineGUIDByNumber(dnVal, SyncArgs.SwitchGuid)

				' The lookup returns Guid.Empty when no line matches, in which case the status
				' field records the missing number and Guid.Empty is still stored.
				If dnLookup Is Nothing OrElse dnLookup = Guid.Empty Then
					PopulateStatusFieldWithMissingFieldInfo(ReportResultsRow, dnVal, internalName)
				End If
				ReportResultsRow(internalName) = dnLookup
			Else
				MyBase.InsertValueIntoRow(reportRow, ReportResultsRow, syncData, internalName, externalName, association, prefetchData)
			End If

		End Sub

		''' <summary>
		''' Runs a parameterized query on the DirectoryNumberBySwitch view filtered by number and
		''' switch, and returns the DirectoryLineGUID of the first row. A null or DBNull scalar
		''' result becomes Guid.Empty.
		''' </summary>
		Private Function GetDirectoryLineGUIDByNumber(ByVal number As String, ByVal switchGuid As Guid) As Guid
			Dim dbCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(Me.BaseDaoHelper)
			Dim dnView As New SyncSchema.View.DirectoryNumberBySwitch
			dbCmd.AddRawSQLText("SELECT " & dnView.Fn(SyncSchema.View.DirectoryNumberBySwitch.Fields.DirectoryLineGUID) & " FROM " & dnView.ViewName)
			dbCmd.AddRawSQLText(" WHERE ")
			dbCmd.AddSQLExpression(dnView.Fn(SyncSchema.View.DirectoryNumberBySwitch.Fields.Directory_Number), "=", number, DbType.String)
			dbCmd.AddRawSQLText(" AND ")
			dbCmd.AddSQLExpression(dnView.Fn(SyncSchema.View.DirectoryNumberBySwitch.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
			Dim result As Object = BaseDaoHelper.DB.ExecuteScalar(dbCmd.BuildDbCommand)
			If result Is Nothing OrElse result Is System.DBNull.Value Then
				Return Guid.Empty
			Else
				Return result
			End If
		End Function
	End Class

	''' <summary>
	''' Compares speed dial group members of a switch, pairing rows on position and group GUID and
	''' creating groups named in the report that the cache lacks.
	''' </summary>
	Public Class ComparisonSwitchSpeedDialGroup
		Inherits ComparisonBase

		Private m_SwitchSpeedDialGroups As Hashtable

		Public Sub New(ByVal schemaObj As Unique.Utilities.IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
			MyBase.New(schemaObj, args, msSyncAction)
		End Sub

		Protected Overrides Function GetColumnsToIgnore() As System.Collections.Specialized.StringCollection
			Dim rtn As Collections.Specialized.StringCollection = GetStandardColumnsToIgnore()
			' Ignores the member table's own GUID column, which has no counterpart in report data.
			rtn.AddRange(New String() {SyncSchema.SwitchSpeedDialGroupMember.TblName & "GUID"})
			Return rtn
		End Function

		''' <summary>
		''' Loads every speed dial group of the switch, then for each cached group whose GUID
		''' appears among those rows merges that group's view rows into the result. Cached groups
		''' with no matching database row add nothing. The nested loops cost cache size times group
		''' count.
		''' </summary>
		Protected Overrides Function GetCurrentResults(ByVal switchGuid As System.Guid) As System.Data.DataTable
			Dim joinData As DataTable = SyncSchema.Helpers.Utility.GetDataTableFromSchema(New SyncSchema.View.SwitchSpeedDialGroupView, False)
			Dim dao As New SwitchSpeedDialGroup

			Dim schSwitchSpeedDialGroup As New SyncSchema.SwitchSpeedDialGroup
			Dim dtChild As New DataTable

			' Next: get the speed dial group members for each group.
			Dim dtGroups As DataTable = dao.GetSwitchSpeedDialGroup_switchGUID(switchGuid)
			Dim drGroupRow As DataRow
			Dim svGroupView As New SwitchSpeedDialGroupView
			For Each dmGroup As DictionaryEntry In SwitchSpeedDialGroups
				For Each drGroupRow In dtGroups.Rows
					' Both values are cast to Guid, so the cache values and the GUID column must
					' hold Guid values.
					If CType(drGroupRow(schSwitchSpeedDialGroup.Fn(SyncSchema.SwitchSpeedDialGroup.Fields.GUID)), Guid) = CType(dmGroup.Value, Guid) Then
						dtChild = svGroupView.GetSwitchSpeedDialGroupView_switchSpeedDialGroupGUID(dmGroup.Value)
						joinData.Merge(dtChild)
					End If
				Next
			Next
			Return joinData
		End Function

		Protected Overrides Function GetFilterFields() As FilterFields
			Return FilterFields.NewFilter(New String() {SyncSchema.SwitchSpeedDialGroupMember.Fields.Position.ToString, SyncSchema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString})
		End Function

		''' <summary>
		''' Fills the cache through the shared list method using BaseDaoHelper; it must run before
		''' GetCurrentResults and InsertValueIntoRow read the cache.
		''' </summary>
		Protected Overrides Sub BeforeBeginCompare()
			' Populate Speed Dial Groups
			SwitchSpeedDialGroups = SwitchSpeedDialGroup.ListSwitchSpeedDialGroupBySwitch(SyncArgs.SwitchGuid, Me.BaseDaoHelper)
		End Sub

		''' <summary>
		''' Same get-or-insert scheme as the port detail comparison, keyed by the group number
		''' string instead of a group name.
		''' </summary>
		Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As System.Data.DataRow, ByVal ReportResultsRow As System.Data.DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As System.Data.DataRow, ByVal prefetchData As Object)
			If internalName = SyncSchema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString Then
				'Get or insert speed dial group	
				If Not syncData.InternalColumnsToCompare.Contains(internalName) Then syncData.InternalColumnsToCompare.Add(internalName)
				Dim speedDialGroupID As String = ""
				If reportRow.Table.Columns.Contains(externalName) Then
					' Trimmed so surrounding spaces in the report do not create a separate cache
					' key.
					speedDialGroupID = reportRow(externalName).ToString.Trim
				ElseIf ContainsExpression(externalName) Then
					speedDialGroupID = GetValueFromExpression(reportRow, externalName)
				Else
					If Not association(SyncSchema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) Is System.DBNull.Value Then
						Dim tmp As Object = association(SyncSchema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
						ReportResultsRow(internalName) = tmp
						Return
					End If
				End If

				If SwitchSpeedDialGroups.Contains(speedDialGroupID) Then
					ReportResultsRow(internalName) = SwitchSpeedDialGroups.Item(speedDialGroupID)
				Else
					'insert a new speed dial group
					Dim insertSDGGuid As Guid = Guid.NewGuid
					Dim dtSpeedDialGroups As DataTable = SyncSchema.Helpers.Utility.GetDataTableFromSchema(New SyncSchema.SwitchSpeedDialGroup, False)
					Dim drNewSpeedDialGroup As DataRow = dtSpeedDialGroups.NewRow
					drNewSpeedDialGroup("GUID") = insertSDGGuid
					drNewSpeedDialGroup(SyncSchema.SwitchSpeedDialGroup.Fields.SwitchGUID.ToString) = SyncArgs.SwitchGuid
					' The key string is written to GroupNumber; any conversion to that column's
					' type is left to the DataRow.
					drNewSpeedDialGroup(SyncSchema.SwitchSpeedDialGroup.Fields.GroupNumber.ToString) = speedDialGroupID
					dtSpeedDialGroups.Rows.Add(drNewSpeedDialGroup)
					Dim dsToInsert As New DataSet
					dsToInsert.Tables.Add(dtSpeedDialGroups)

					' Inserted through a ModelState named "SwitchSpeedDialGroup.INSERT" with the
					' DataSet under "DataSet"; the cache gains the new GUID only after this call
					' returns.
					Dim ms As New ModelState("SwitchSpeedDialGroup.INSERT")
					ms.HashTable.Add("DataSet", dsToInsert)
					Dim daoSpeedDialGroup As New SwitchSpeedDialGroup
					daoSpeedDialGroup.ProcessRequest(ms, SyncArgs.UserPrivileges)

					'add speed dial group
					SwitchSpeedDialGroups.Add(speedDialGroupID, insertSDGGuid)
					ReportResultsRow(internalName) = SwitchSpeedDialGroups.Item(speedDialGroupID)
				End If
			Else
				MyBase.InsertValueIntoRow(reportRow, ReportResultsRow, syncData, internalName, externalName, association, prefetchData)
			End If

		End Sub

		Private Function GetSwitchSpeedDialGroupDS(ByVal switchSpeedDialGroup As String, ByVal switchGuid As Guid) As DataSet
			Dim dao As New SwitchSpeedDialGroup
			Dim ds As DataSet = dao.GetSwitchSpeedDialGroupDS(switchSpeedDialGroup, switchGuid)
			Return ds
		End Function

		Public Property SwitchSpeedDialGroups As Hashtable
			Get
				Return m_SwitchSpeedDialGroups
			End Get
			Set(value As Hashtable)
				m_SwitchSpeedDialGroups = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Owns three prepared commands, each with its own DAOHelper and DbCommand. Create once, set
	''' the parameter properties before each run, execute, and dispose the whole set when done.
	''' </summary>
	Private Class FeatureKeyMapCommand
		Implements IDisposable

		Private m_SwitchFeatureCommand As SwitchFeatureCommand
		Private m_SwitchFeatureCodeCommand As SwitchFeatureCodeCommand
		Private m_ConfiguredSetsCommand As ConfiguredSetsCommand

		Public Sub New()
			m_SwitchFeatureCommand = New SwitchFeatureCommand
			m_SwitchFeatureCodeCommand = New SwitchFeatureCodeCommand
			m_ConfiguredSetsCommand = New ConfiguredSetsCommand
		End Sub

		Public ReadOnly Property SwitchFeature As SwitchFeatureCommand
			Get
				Return m_SwitchFeatureCommand
			End Get
		End Property

		Public ReadOnly Property SwitchFeatureCode As SwitchFeatureCodeCommand
			Get
				Return m_SwitchFeatureCodeCommand
			End Get
		End Property

		Public ReadOnly Property ConfiguredSets As ConfiguredSetsCommand
			Get
				Return m_ConfiguredSetsCommand
			End Get
		End Property

		Public Class SwitchFeatureCommand
			Implements IDisposable

			Private m_dbCmd As DbCommand
			Private m_daoHelper As DAOHelper
			''' <summary>
			''' Schema object used to build the table and column names of the query; exposed so
			''' callers can name the same columns in results.
			''' </summary>
			Private m_schSwitchFeature As SyncSchema.SwitchFeature = New SyncSchema.SwitchFeature
			Public ReadOnly Property SchSwitchFeature As SyncSchema.SwitchFeature
				Get
					Return m_schSwitchFeature
				End Get
			End Property

			''' <summary>
			''' Builds "SELECT GUID FROM SwitchFeature WHERE Feature_Name = parameter" once, with
			''' String.Empty as the initial parameter value; FeatureName replaces it before each
			''' execution.
			''' </summary>
			Public Sub New()
				m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

				Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)

				cmd.AddRawSQLText("SELECT " & m_schSwitchFeature.Fn(SyncSchema.SwitchFeature.Fields.GUID) & " FROM " & m_schSwitchFeature.TableName)
				cmd.AddRawSQLText(" WHERE ")
				cmd.AddSQLExpression(m_schSwitchFeature.Fn(SyncSchema.SwitchFeature.Fields.Feature_Name), "=", String.Empty, DbType.String)

				m_dbCmd = cmd.BuildDbCommand()
			End Sub

			Public Property FeatureName() As String
				Get
					' The command has one parameter, so index 0 is the Feature_Name value.
					Return m_dbCmd.Parameters(0).Value.ToString
				End Get
				Set(value As String)
					m_dbCmd.Parameters(0).Value = value
				End Set
			End Property
			''' <summary>
			''' Returns the first column of the first row, the feature GUID for the current
			''' FeatureName.
			''' </summary>
			Public Function ExecuteScalar() As Object
				Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
			End Function


#Region "IDisposable Support"
			''' <summary>
			''' Guards Dispose so a second call does nothing.
			''' </summary>
			Private disposedValue As Boolean ' To detect redundant calls

			' This code added by Visual Basic to correctly implement the disposable pattern.
			Public Sub Dispose() Implements IDisposable.Dispose
				Dispose(True)
				System.GC.SuppressFinalize(Me)
			End Sub

			''' <summary>
			''' The helper and command are set to Nothing after disposal, so using any member after
			''' Dispose raises a NullReferenceException.
			''' </summary>
			Protected Overridable Sub Dispose(disposing As Boolean)
				If Not Me.disposedValue Then
					If disposing Then
						If m_daoHelper IsNot Nothing Then
							m_daoHelper.Dispose()
							m_daoHelper = Nothing
						End If

						If m_dbCmd IsNot Nothing Then
							m_dbCmd.Dispose()
							m_dbCmd = Nothing
						End If
					End If

				End If
				Me.disposedValue = True
			End Sub

#End Region

		End Class

		Public Class SwitchFeatureCodeCommand
			Implements IDisposable

			Private m_dbCmd As DbCommand
			Private m_daoHelper As DAOHelper
			Private m_schSwitchFeatureCode As SyncSchema.SwitchFeatureCode = New SyncSchema.SwitchFeatureCode
			Public ReadOnly Property SchSwitchFeatureCode As SyncSchema.SwitchFeatureCode
				Get
					Return m_schSwitchFeatureCode
				End Get
			End Property

			''' <summary>
			''' Builds "SELECT *" with three filters in order: Switch_Type, Feature_Category and
			''' Feature_GUID. The initial values fix the parameter types Int16, Byte and Guid that
			''' the properties read back.
			''' </summary>
			Public Sub New()
				m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

				Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)

				cmd.AddRawSQLText("SELECT * FROM " & m_schSwitchFeatureCode.TableName)
				cmd.AddRawSQLText(" WHERE ")
				cmd.AddSQLExpression(m_schSwitchFeatureCode.Fn(SyncSchema.SwitchFeatureCode.Fields.Switch_Type), "=", CType(1, Int16), DbType.Int16)
				cmd.AddRawSQLText(" AND (")
				cmd.AddSQLExpression(m_schSwitchFeatureCode.Fn(SyncSchema.SwitchFeatureCode.Fields.Feature_Category), "=", CType(4, Byte), DbType.Byte)
				cmd.AddRawSQLText(") AND (")
				cmd.AddSQLExpression(m_schSwitchFeatureCode.Fn(SyncSchema.SwitchFeatureCode.Fields.Feature_GUID), "=", Guid.Empty, DbType.Guid)
				cmd.AddRawSQLText(" )")

				m_dbCmd = cmd.BuildDbCommand
			End Sub

			''' <summary>
			''' Parameters sit at indexes 0, 1 and 2 in the order the expressions were added.
			''' DirectCast needs the stored value to be exactly Short, Byte or Guid, which holds
			''' while values are set only through these properties.
			''' </summary>
			Public Property SwitchType() As Short
				Get
					Return DirectCast(m_dbCmd.Parameters(0).Value, Short)
				End Get
				Set(value As Short)
					m_dbCmd.Parameters(0).Value = value
				End Set
			End Property
			Public Property FeatureCategory() As Byte
				Get
					Return DirectCast(m_dbCmd.Parameters(1).Value, Byte)
				End Get
				Set(value As Byte)
					m_dbCmd.Parameters(1).Value = value
				End Set
			End Property
			Public Property FeatureGUID() As Guid
				Get
					Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
				End Get
				Set(value As Guid)
					m_dbCmd.Parameters(2).Value = value
				End Set
			End Property

			''' <summary>
			''' Fills a table named after the SwitchFeatureCode table with every column of the
			''' matching rows.
			''' </summary>
			Public Function ExecuteDataTable() As DataTable
				Return m_daoHelper.FillDataTable(m_dbCmd, m_schSwitchFeatureCode.TableName, False, False)
			End Function

#Region "IDisposable Support"
			Private disposedValue As Boolean ' To detect redundant calls

			' This code added by Visual Basic to correctly implement the disposable pattern.
			Public Sub Dispose() Implements IDisposable.Dispose
				Dispose(True)
				System.GC.SuppressFinalize(Me)
			End Sub

			Protected Overridable Sub Dispose(disposing As Boolean)
				If Not Me.disposedValue Then
					If disposing Then
						If m_daoHelper IsNot Nothing Then
							m_daoHelper.Dispose()
							m_daoHelper = Nothing
						End If

						If m_dbCmd IsNot Nothing Then
							m_dbCmd.Dispose()
							m_dbCmd = Nothing
						End If
					End If

				End If
				Me.disposedValue = True
			End Sub

#End Region
		End Class

		Public Class ConfiguredSetsCommand
			Implements IDisposable

			Private m_dbCmd As DbCommand
			Private m_daoHelper As DAOHelper
			Private m_schConfiguredSetsView As SyncSchema.View.ConfiguredSets = New SyncSchema.View.ConfiguredSets
			Public ReadOnly Property SchConfiguredSetsView As SyncSchema.View.ConfiguredSets
				Get
					Return m_schConfiguredSetsView
				End Get
			End Property

			''' <summary>
			''' Builds "SELECT TerminalGUID FROM ConfiguredSets WHERE GUID = parameter"; SetMainGUID
			''' sets that single parameter at index 0.
			''' </summary>
			Public Sub New()
				m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

				Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)

				cmd.AddRawSQLText("SELECT " & m_schConfiguredSetsView.Fn(SyncSchema.View.ConfiguredSets.Fields.TerminalGUID) & " FROM " & m_schConfiguredSetsView.ViewName)
				cmd.AddRawSQLText(" WHERE ")
				cmd.AddSQLExpression(m_schConfiguredSetsView.Fn(SyncSchema.View.ConfiguredSets.Fields.GUID), "=", Guid.Empty, DbType.Guid)

				m_dbCmd = cmd.BuildDbCommand
			End Sub

			Public Property SetMainGUID() As Guid
				Get
					Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
				End Get
				Set(value As Guid)
					m_dbCmd.Parameters(0).Value = value
				End Set
			End Property
			''' <summary>
			''' Returns the TerminalGUID of the first row matching SetMainGUID.
			''' </summary>
			Public Function ExecuteScalar() As Object
				Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
			End Function

#Region "IDisposable Support"
			Private disposedValue As Boolean ' To detect redundant calls

			' This code added by Visual Basic to correctly implement the disposable pattern.
			Public Sub Dispose() Implements IDisposable.Dispose
				Dispose(True)
				System.GC.SuppressFinalize(Me)
			End Sub

			Protected Overridable Sub Dispose(disposing As Boolean)
				If Not Me.disposedValue Then
					If disposing Then
						If m_daoHelper IsNot Nothing Then
							m_daoHelper.Dispose()
							m_daoHelper = Nothing
						End If

						If m_dbCmd IsNot Nothing Then
							m_dbCmd.Dispose()
							m_dbCmd = Nothing
						End If
					End If

				End If
				Me.disposedValue = True
			End Sub

#End Region

		End Class

#Region "IDisposable Support"
		Private disposedValue As Boolean ' To detect redundant calls

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			System.GC.SuppressFinalize(Me)
		End Sub

		''' <summary>
		''' Disposes each nested command, and each of those disposes its own DAOHelper and
		''' DbCommand; fields are cleared so a repeat call has nothing left to release.
		''' </summary>
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
					If m_SwitchFeatureCommand IsNot Nothing Then
						m_SwitchFeatureCommand.Dispose()
						m_SwitchFeatureCommand = Nothing
					End If
					If m_SwitchFeatureCodeCommand IsNot Nothing Then
						m_SwitchFeatureCodeCommand.Dispose()
						m_SwitchFeatureCodeCommand = Nothing
					End If

					If m_ConfiguredSetsCommand IsNot Nothing Then
						m_ConfiguredSetsCommand.Dispose()
						m_ConfiguredSetsCommand = Nothing
					End If
				End If
			End If
			Me.disposedValue = True
		End Sub

#End Region

	End Class

#End Region

End Class
