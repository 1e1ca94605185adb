' Defines the view of ConfiguredSetDataSync rows that have a NumberPlanListingGUID and no
' PrimaryDirectoryLineListingGUID, and that neither ConfSetSyncPrimaryKeyApp nor
' ConfSetSyncPrimaryAppExisting picked up. It runs no joins of its own. Rows that those two views
' drop through their inner joins or their button and port tests therefore end up here.
' DependentViews reports the two views that the SQL reads by name.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Find all ConfiguredSetDataSync lines where
	'''     - (NumberPlanListingGUID is not null) AND
	'''     - (PrimaryDirectoryLineListingGUID is null) AND not in the primary key views
	''' </summary>
	Partial Public Class ConfSetSyncOtherPrimaryApp
		Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("SetManagement")
			Return props
		End Function
		Private Function GetFields() As DBFieldCollection
			Return GetConfiguredSetDataSyncingFields()
		End Function
		''' <summary>
		''' Create view query text
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim sql As New Text.StringBuilder(1024)
				Dim config As New ConfiguredSetDataSync
				Dim pk1 As New ConfSetSyncPrimaryKeyApp
				Dim pk1A As New ConfSetSyncPrimaryAppExisting
				' The conditions are joined with AND without enclosing parentheses. The result is
				' SELECT * FROM the table, then the WHERE keyword, then two GUID NOT IN subqueries
				' and the two null tests.
				sql.Append("SELECT * FROM " & config.TableName & WHERE)
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk1.ViewName & ") AND ")
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk1A.ViewName & ") AND ")
				sql.Append(DirectoryLine.Fields.NumberPlanListingGUID.ToString & " IS NOT NULL AND ")
				sql.Append(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString & " IS NULL")

				Return sql.ToString
			End Get
		End Property
		''' <summary>
		''' Unique view name
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		''' <summary>
		''' DB Fields
		''' </summary>
		Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Dependent views
		''' </summary>
		Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
			' Keep this list in step with the NOT IN subqueries above.
			Dim l As New List(Of IClsDatabaseView)
			l.Add(New ConfSetSyncPrimaryKeyApp)
			l.Add(New ConfSetSyncPrimaryAppExisting)
			Return l
		End Function
	End Class
End Class
End Namespace
