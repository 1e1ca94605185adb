' Defines the catch-all view for ConfiguredSetDataSync rows that have both a NumberPlanListingGUID
' and a PrimaryDirectoryLineListingGUID but appear in none of the four ConfSetSync views it
' excludes by GUID. DependentViews returns those four, because the generated SQL reads them
' through their ViewName. They must therefore exist in the database before this view can be
' created.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Find all ConfiguredSetDataSync lines where
	'''     - (NumberPlanListingGUID is not null <> Line sets) AND
	'''     - (PrimaryDirectoryLineListingGUID is not null <> Set has Secondarylines assigned)
	''' </summary>
	Partial Public Class ConfSetSyncOtherLines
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
				Dim pk2 As New ConfSetSyncOtherPrimaryApp
				Dim pk3 As New ConfSetSyncOtherPrimaryKeys
				sql.Append("SELECT " & config.TableName & ".* ")
				sql.Append("FROM " & config.TableName & " WHERE (")

				' Each NOT IN subquery removes rows already claimed by another view. For example,
				' a row with both GUIDs set whose button is the lowest virtual button for its set
				' type lands in ConfSetSyncOtherPrimaryKeys and is dropped here, while the same
				' row on a higher button stays.
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk1.ViewName & ") AND ")
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk1A.ViewName & ") AND ")
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk2.ViewName & ") AND ")
				sql.Append("GUID NOT IN (SELECT GUID FROM " & pk3.ViewName & ") AND ")
				' The column names are unqualified here and resolve against the single table in
				' the FROM clause.
				sql.Append(DirectoryLine.Fields.NumberPlanListingGUID.ToString & " IS NOT NULL AND ")
				sql.Append(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString & " IS NOT NULL)")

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
			' Must list every view named in the NOT IN subqueries above. If a subquery is added
			' without adding its view here, that dependency goes unreported.
			Dim l As New List(Of IClsDatabaseView)
			l.Add(New ConfSetSyncPrimaryKeyApp)
			l.Add(New ConfSetSyncPrimaryAppExisting)
			l.Add(New ConfSetSyncOtherPrimaryApp)
			l.Add(New ConfSetSyncOtherPrimaryKeys)
			Return l
		End Function
	End Class
End Class
End Namespace
