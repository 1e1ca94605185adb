' Keeps the field associations that belong to one sync project. The shared Settings function
' configures the base class before any instance exists. DoInsert replaces a project's
' associations: it takes the project GUID from the incoming "DataSet", deletes every stored row
' with that GUID, and then lets the base insert write the new rows. DoSelect reads the project
' GUID from the "GUID" item and loads that project's rows into a new DataSet under "DataSet". All
' input and output pass through the ModelState's HashTable.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Data.Common
Imports System.Data
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Helpers.DAOCore


Public Class SwitchSyncFieldAssociation
	Inherits DAOBase

	Public Sub New()
		MyBase.New(Settings)
	End Sub

	''' <summary>
	''' Settings is Shared because the constructor passes its result to MyBase.New, where instance
	''' members can't be called yet. Rows are sorted by project GUID, and no primary key name is
	''' set.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		Dim baseSettings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchSyncFieldAssociation, "SwitchSyncFieldAssociation")
		With baseSettings
			.PrimarySortField = CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString
			.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation
			.Displays.InsertUpdate = "SwitchSyncFieldAssociation.InsertUpdate"
			.Displays.List = "SwitchSyncFieldAssociation.List"
		End With
		Return baseSettings
	End Function

	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
		Dim dao As New DAOHelper, conn As DbConnection = dao.DB.CreateConnection(), cmdBuilder As New DAOHelper.DAOCommandBuilder(dao), schema As New Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation

		'have to get the SwitchSyncProjectGuid here since DoInsert doesn't hand off any id's
		Dim GUID As Guid
		Try

			' The project is read from the first row only, so every row in the table is
			' expected to share one SwitchSyncProjectGUID. A missing table, an empty table or a
			' non-Guid value all end in the exception below.
			GUID =
CType(CType(p_modelState.HashTable("DataSet"), DataSet).Tables("SwitchSyncFieldAssociation").Rows(0).Item(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString()), Guid)

		Catch ex As Exception
			Throw New Exception("SwitchSync Project GUID not found", ex)
		End Try


		' The delete runs before MyBase.DoInsert, so saving replaces a project's associations
		' instead of adding to them. This method opens no transaction, so the deletions stay in
		' place if the base insert then fails.
		cmdBuilder.AddRawSQLText("DELETE FROM ")
		cmdBuilder.AddRawSQLText("SwitchSyncFieldAssociation")
		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddSQLExpression(schema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID), "=", GUID, DbType.Guid)

		dao.DB.ExecuteNonQuery(cmdBuilder.BuildDbCommand)

		MyBase.DoInsert(p_modelState)

	End Sub
	Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)

		Dim dao As New DAOHelper, conn As DbConnection = dao.DB.CreateConnection(), cmdBuilder As New DAOHelper.DAOCommandBuilder(dao)

		Dim GUID As Guid

		Try
			' The caller must put the project's Guid under "GUID". A value that isn't a Guid ends
			' in the exception below.
			GUID = CType(p_modelState.HashTable("GUID"), Guid)

		Catch ex As Exception
			Throw New Exception("SwitchSync Project GUID not found", ex)
		End Try


		cmdBuilder.AddRawSQLText("SELECT * FROM ")
		cmdBuilder.AddRawSQLText("SwitchSyncFieldAssociation")
		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddSQLExpression(New Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation().Fn(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID), "=", GUID, DbType.Guid)


		' The single table is named "SwitchSyncFieldAssociation", the name DoInsert looks up when
		' this DataSet comes back for saving. Anything already stored under "DataSet" is replaced.
		Dim ds As New DataSet
		ds.Tables.Add(dao.FillDataTable(cmdBuilder.BuildDbCommand, "SwitchSyncFieldAssociation"))

		p_modelState.HashTable.Item("DataSet") = ds
	End Sub

End Class
