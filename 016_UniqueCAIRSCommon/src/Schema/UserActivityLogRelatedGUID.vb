' Defines User_Activity_Log_RelatedGUID, a link table of (LogGUID, RelatedGUID) pairs that ties
' one User_Activity_Log row to any number of other GUIDs. Fields are built lazily and cached as in
' the other schema classes. LogGUID is linked to the parent both by a schema relationship and by a
' cascading foreign key from RelateToLogGUID. A composite unique constraint bars duplicate pairs,
' a non-unique index on RelatedGUID serves searches from the related side, and the table is marked
' not visible to users.
Imports Unique.Utilities.ADOMod
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Diagnostics = System.Diagnostics
Imports Unique.Remedy
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.StringUtilities
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports WelbeNex.Base

Namespace Schema
	Partial Public Class UserActivityLogRelatedGUID
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		''' <summary>
		''' A system table in the "Users" action class, like its parent log table.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim t_metaProp As New Meta.DBSchema.MetaSchemaProperties
			With t_metaProp
				.IsSystemTable = True
				.ActionClass.Add("Users")
			End With
			Return t_metaProp
		End Function
#Region " Enumerations and Constants "
		Public Shadows ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Const TblName As String = "User_Activity_Log_RelatedGUID"
		Public Enum Fields
			LogGUID
			RelatedGUID
		End Enum
#End Region
		Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' The collection is built on first access and reused afterwards.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The result is prefixed with "User_Activity_Log_RelatedGUID." only when
		''' IncludeTableInName is True.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim t_ret As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then t_ret = TableName & "." & t_ret
				Return t_ret
			End Get
		End Property
		Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' Both columns are passed True as the third argument; LogGUID also carries the
				' parent's relationship descriptor.
				.Add(New DBField(TableName, Fields.LogGUID.ToString, True, GetType(System.Guid), p_schemaRelationship:=UserActivityLog.GUIDRelationship))
				.Add(New DBField(TableName, Fields.RelatedGUID.ToString, True, GetType(System.Guid), p_fieldDescription:="Identifies Related GUID for the User Activity Log Related GUID Table."))
			End With

			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Cascade rules on this link mean that deleting a log row also removes all of its pair
			' rows.
			UserActivityLog.RelateToLogGUID(dsNew, Me.TableName, Me.Fn(UserActivityLogRelatedGUID.Fields.LogGUID))
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Dim t_ConstraintArgs As New BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
			' The constraint covers the pair, not each column alone. For example, (L1, R1) and
			' (L1, R2) are both allowed, but a second (L1, R1) is rejected.
			t_ConstraintArgs.SetFieldsToIndex({Fn(UserActivityLogRelatedGUID.Fields.LogGUID), Fn(UserActivityLogRelatedGUID.Fields.RelatedGUID)})
			' The filegroup is "UserLogs", matching the other log tables; no clustering option is
			' set.
			t_ConstraintArgs.FileGroup = "UserLogs"
			CreateUNIQUEConstraint(t_ConstraintArgs)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' LogGUID leads the composite constraint, so this separate index covers lookups by
			' RelatedGUID alone.
			CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(UserActivityLogRelatedGUID.Fields.RelatedGUID)})
		End Sub


		''' <summary>
		''' Visible to User.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' False, unlike the other log schema classes, which return True.
				Return False
			End Get
		End Property

		''' <summary>
		''' Table description.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				' Short description text for this table.
				Return "Identifies the User Log and the Activity Log."
			End Get
		End Property

	End Class
End Namespace
