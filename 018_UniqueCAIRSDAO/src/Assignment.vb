' Keeps the Assignment table in step with segments, set mains and cross connects, on top of the
' standard DAOBase actions. Two custom action keys are handled here, and all others go to the base
' class. The missing-records action runs two passes, segments and then set mains. Each pass finds
' parent rows with no assignment through a LEFT OUTER JOIN and inserts one assignment per row with
' a new GUID. The cross-connect action reads CrossConnectSetView and copies each row's port GUID
' into the cross connect's set main column. Every pass keeps its reader open while it runs one
' command per row.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports System.Data.Common


Public Class Assignment
	Inherits DAOBase

	Public Sub New()
		MyBase.New(Settings)
	End Sub

	''' <summary>
	''' Supplies the base constructor with the Assignment action class, the name "Assignment" and
	''' the Assignment table schema. It is Shared because it runs inside the MyBase.New call, before
	''' the instance exists.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		Dim m_actionClass = New Common.Actions.Assignment
		Dim m_Settings = New DAOBaseHelper(m_actionClass, "Assignment")

		m_Settings.SourceSchema = New Common.Schema.Assignment

		Return m_Settings
	End Function

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "Assignment.UPDATE.AddMissingAssignmentRecords" : Do_AddMissingAssignmentRecords(p_modelState)
			Case "Assignment.UPDATE.AddMissingPortGUIDToCrossConnect" : AddMissingPortGUIDToCrossConnect()
			' Keys not listed here fall through to DAOBase's own handling.
			Case Else : MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#Region "Update"
	Private Sub Do_AddMissingAssignmentRecords(ByVal p_modelState As Utilities.ModelState)
		' Segments are filled first, then set mains. The two passes write different assignment
		' columns and share no state.
		AddMissingSegmentAssignmentRecords()
		AddMissingSetMainAssignmentRecords()
	End Sub

	Friend Sub AddMissingSegmentAssignmentRecords()
		Dim daoHelper As New DAOHelper

		Dim segmentSchema = New Common.Schema.Segment
		Dim assignmentSchema = New Common.Schema.Assignment

		Dim builder = New DAOHelper.DAOCommandBuilder(daoHelper)
		builder.AddRawSQLText("SELECT " & segmentSchema.Fn(segmentSchema.Fields.GUID, True) & ", " & assignmentSchema.Fn(assignmentSchema.Fields.GUID, True) & " AS AssignmentGUID ")
		builder.AddRawSQLText(" FROM " & segmentSchema.TableName & " LEFT OUTER JOIN " & assignmentSchema.TableName & " ON " & segmentSchema.Fn(segmentSchema.Fields.GUID, True) & "=")
		' Keeping only rows where the joined SegmentGUID is NULL leaves the segments that no
		' assignment points to.
		builder.AddRawSQLText(assignmentSchema.Fn(assignmentSchema.Fields.SegmentGUID, True) & " WHERE " & assignmentSchema.Fn(assignmentSchema.Fields.SegmentGUID, True) & " IS NULL")

		Dim dbCommand = builder.BuildDbCommand
		Dim reader = daoHelper.DB.ExecuteReader(dbCommand)
		Try
		While reader.Read
			Dim assignmentGUID As Guid
			Dim segmentGUID As Guid

			' Each missing segment gets a newly generated assignment key. Column 0 of the reader
			' is the segment GUID.
			assignmentGUID = Guid.NewGuid
			segmentGUID = reader.GetGuid(0)

			' A new builder is made for each row, so every INSERT starts with empty SQL text and
			' carries no parameters from the previous row.
			builder = New DAOHelper.DAOCommandBuilder(daoHelper)
			builder.AddRawSQLText("INSERT INTO " & assignmentSchema.TableName & "(" & assignmentSchema.Fn(assignmentSchema.Fields.GUID) & ", " & assignmentSchema.Fn(assignmentSchema.Fields.SegmentGUID) & ")")
			builder.AddRawSQLText(" VALUES (")
			builder.AddSQLParameter(assignmentSchema.Fn(assignmentSchema.Fields.GUID), assignmentGUID, DbType.Guid)
			builder.AddRawSQLText(", ")
			builder.AddSQLParameter(assignmentSchema.Fn(assignmentSchema.Fields.SegmentGUID), segmentGUID, DbType.Guid)
			builder.AddRawSQLText(")")

			dbCommand = builder.BuildDbCommand
			daoHelper.DB.ExecuteNonQuery(dbCommand)
		End While
		Finally
		' The Finally releases the reader even when an insert throws partway through the rows.
		reader.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Same anti-join pass as for segments, but over SetMain rows and the assignment's SetGUID
	''' column.
	''' </summary>
	Friend Sub AddMissingSetMainAssignmentRecords()
		Dim daoHelper As New DAOHelper

		Dim setMainSchema = New Common.Schema.SetMain
		Dim assignmentSchema = New Common.Schema.Assignment

		Dim builder = New DAOHelper.DAOCommandBuilder(daoHelper)
		builder.AddRawSQLText("SELECT " & setMainSchema.Fn(setMainSchema.Fields.GUID, True) & ", " & assignmentSchema.Fn(assignmentSchema.Fields.GUID, True) & " AS AssignmentGUID ")
		builder.AddRawSQLText(" FROM " & setMainSchema.TableName & " LEFT OUTER JOIN " & assignmentSchema.TableName & " ON " & setMainSchema.Fn(setMainSchema.Fields.GUID, True) & "=")
		builder.AddRawSQLText(assignmentSchema.Fn(assignmentSchema.Fields.SetGUID, True) & " WHERE " & assignmentSchema.Fn(assignmentSchema.Fields.SetGUID, True) & " IS NULL")

		Dim dbCommand = builder.BuildDbCommand
		Dim reader = daoHelper.DB.ExecuteReader(dbCommand)
		Try
		While reader.Read
			Dim assignmentGUID As Guid
			Dim setMainGUID As Guid

			assignmentGUID = Guid.NewGuid
			setMainGUID = reader.GetGuid(0)

			builder = New DAOHelper.DAOCommandBuilder(daoHelper)
			builder.AddRawSQLText("INSERT INTO " & assignmentSchema.TableName & "(" & assignmentSchema.Fn(assignmentSchema.Fields.GUID) & ", " & assignmentSchema.Fn(assignmentSchema.Fields.SetGUID) & ")")
			builder.AddRawSQLText(" VALUES (")
			builder.AddSQLParameter(assignmentSchema.Fn(assignmentSchema.Fields.GUID), assignmentGUID, DbType.Guid)
			builder.AddRawSQLText(", ")
			builder.AddSQLParameter(assignmentSchema.Fn(assignmentSchema.Fields.SetGUID), setMainGUID, DbType.Guid)
			builder.AddRawSQLText(")")

			dbCommand = builder.BuildDbCommand
			daoHelper.DB.ExecuteNonQuery(dbCommand)
		End While
		Finally
		reader.Dispose()
		End Try
	End Sub

	''' <summary>
	''' This method will add the PortGUID to cross connects for the end point that are not part of any set main.
	''' </summary>
	Friend Sub AddMissingPortGUIDToCrossConnect()
		Dim daoHelper As New DAOHelper

		Dim crossConnectSetViewSchema = New Common.Schema.View.CrossConnectSetView
		Dim crossConnectViewName = crossConnectSetViewSchema.ViewName
		Dim crossConnectGUIDFieldName = crossConnectSetViewSchema.Fn(CrossConnectSetView.Fields.GUID)
		Dim setMainGUIDFieldName = crossConnectSetViewSchema.Fn(CrossConnectSetView.Fields.SetMainGUID)
		Dim portGUIDFieldName = crossConnectSetViewSchema.Fn(CrossConnectSetView.Fields.PortGUID)
		Dim builder = New DAOHelper.DAOCommandBuilder(daoHelper)
		builder.AddRawSQLText("SELECT " & crossConnectGUIDFieldName & ", " & portGUIDFieldName)
		builder.AddRawSQLText(" FROM " & crossConnectViewName)
		builder.AddRawSQLText(" WHERE (")
		' Selects two cases: a cross connect with a port but no set main, and one whose set main
		' differs from its port. Rows with no port, or whose two GUIDs already match, are skipped.
		builder.AddSQLExpression(setMainGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)
		builder.AddRawSQLText(" AND ")
		builder.AddSQLExpression(portGUIDFieldName, " IS NOT ", DBNull.Value, DbType.Guid)
		builder.AddRawSQLText(") OR (")
		builder.AddSQLExpression(setMainGUIDFieldName, " IS NOT ", DBNull.Value, DbType.Guid)
		builder.AddRawSQLText(" AND ")
		builder.AddSQLExpression(portGUIDFieldName, " IS NOT ", DBNull.Value, DbType.Guid)
		builder.AddRawSQLText(" AND ")
		builder.AddRawSQLText(portGUIDFieldName & " <> " & setMainGUIDFieldName & ")")
		Dim dbCommand = builder.BuildDbCommand
		Dim dataReader = daoHelper.DB.ExecuteReader(dbCommand)
		Try

		Dim crossConnectSchema = New Common.Schema.CrossConnect
		Dim crossConnectGUIDFieldNameBase = crossConnectSchema.Fn(Common.Schema.CrossConnect.Fields.GUID)
		Dim setMainGUIDFieldNameBase = crossConnectSchema.Fn(Common.Schema.CrossConnect.Fields.SetMainGUID)
		Dim crossConnectGUID As Guid
		Dim setMainGUID As Guid
		While dataReader.Read
			crossConnectGUID = dataReader.GetGuid(0)
			' Column 1 is the port GUID, and it is the value written into SetMainGUID below. After
			' the update both columns match, so the row no longer meets the query's conditions.
			setMainGUID = dataReader.GetGuid(1)

			builder = New DAOHelper.DAOCommandBuilder(daoHelper)
			builder.AddRawSQLText("UPDATE " & crossConnectSchema.TableName)
			builder.AddRawSQLText(" SET ")
			' The GUID goes in as a quoted literal in its hyphenated text form, while the row key
			' in the WHERE goes in as a typed parameter.
			builder.AddRawSQLText(setMainGUIDFieldNameBase & " = '" & setMainGUID.ToString & "'" & " WHERE ")
			builder.AddSQLExpression(crossConnectGUIDFieldNameBase, "=", crossConnectGUID, DbType.Guid)

			dbCommand = builder.BuildDbCommand
			daoHelper.DB.ExecuteNonQuery(dbCommand)
		End While
		Finally
		dataReader.Dispose()
		End Try
	End Sub
#End Region

End Class
