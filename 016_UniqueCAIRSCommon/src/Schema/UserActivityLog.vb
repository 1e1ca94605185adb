' Defines User_Activity_Log, one row per logged user action, holding the user, the action, a date,
' a source and an optional work order number. Column definitions are built lazily into m_DbFields
' and read back through DBFieldItem, Fn and SQLJoin. ActionGUID is tied to ActionKeyDefinition's
' GUID by a foreign key in CreateForeignKeyConstraints. UserGUID is linked both through a schema
' relationship on the field and through a custom relationship to User_Main.GUID in the meta
' properties. The shared RelateToLogGUID and GUIDRelationship let UserActivityLogModelState and
' UserActivityLogRelatedGUID point their LogGUID columns at this table's GUID, with cascading
' delete and update.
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
	''' <summary>
	''' Table used to hold activity by a user.
	''' </summary>
	Partial Public Class UserActivityLog
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim t_MetaProp As New Meta.DBSchema.MetaSchemaProperties
			With t_MetaProp
				.IsSystemTable = True
				.ActionClass.Add("Users")
				' Calling Fn here forces the lazy field build. The relationship runs from this
				' table's UserGUID column to the "GUID" column of "User_Main".
				.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(UserActivityLog.Fields.UserGUID), "User_Main", "GUID"))
			End With
			Return t_MetaProp
		End Function
#Region " Enumerations and Constants "
		Public Shadows ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Const TblName As String = "User_Activity_Log"
		Public Enum Fields
			GUID
			UserGUID
			ActionGUID
			Activity_Date
			Source
			WorkOrderNumber
		End Enum
#End Region
		''' <summary>
		''' Looks the field up by the enum member's name, the same key GetFields used when adding
		''' it.
		''' </summary>
		Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' First access builds and caches the collection; every later call shares it.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Returns the column's PermName, prefixed with "User_Activity_Log." when
		''' IncludeTableInName is True.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim t_ret As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then t_ret = TableName & "." & t_ret
				Return t_ret
			End Get
		End Property
		''' <summary>
		''' The result is the table-qualified column, then Operator, then Value exactly as passed.
		''' </summary>
		Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		''' <summary>
		''' GUID defaults to a new GUID, and UserGUID carries UserLookup's relationship. ActionGUID
		''' has no schema relationship on the field; its link is made only as a foreign key in
		''' CreateForeignKeyConstraints. WorkOrderNumber is the only field passed False as the third
		''' argument.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NewGuid))
				.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), p_schemaRelationship:=UserLookup.GUIDRelationship(Nothing), p_fieldDescription:="Identifies The User for the User Activity Log."))
				.Add(New DBField(TableName, Fields.ActionGUID.ToString, True, GetType(Guid), p_fieldDescription:="Provides an Action Key for the User Activity Log."))
				.Add(New DBField(TableName, Fields.Activity_Date.ToString, True, GetType(Date), p_fieldDescription:="Provides an Activity Date and Time for each Record in the User Activity Log."))
				.Add(New DBField(TableName, Fields.Source.ToString, True, GetType(String), p_fieldDescription:="Provides information about the Source for the User Activity Log."))
				.Add(New DBField(TableName, Fields.WorkOrderNumber.ToString, False, GetType(String), p_fieldDescription:="Shows work order number if relevant."))
			End With

			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' No rules are passed, so RelateToActionGUID's defaults of Rule.None apply to both
			' delete and update, unlike the Cascade used for this table's own children.
			ActionKeyDefinition.RelateToActionGUID(dsNew, Me.TableName, Me.Fn(UserActivityLog.Fields.ActionGUID))

		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The Activity_Date index is built through BuildIndexArgs rather than the
			' table-and-fields overload, so that it can be made nonclustered and placed on the
			' "UserLogs" filegroup.
			Dim t_IndexArgs As New BuildIndexArgs With {.Table = dsNew.Tables(Me.TableName)}
			t_IndexArgs.SetFieldsToIndex({Fn(UserActivityLog.Fields.Activity_Date)})
			t_IndexArgs.ClusterOption = ClusterType.NonClustered
			t_IndexArgs.FileGroup = "UserLogs"
			CreateIndexNonUnique(t_IndexArgs)
			' The GUID unique constraint is the clustered one, also on "UserLogs", so rows are
			' clustered by GUID rather than by Activity_Date.
			Dim t_ConstraintArgs As New BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
			t_ConstraintArgs.SetFieldsToIndex({Fn(Fields.GUID)})
			t_ConstraintArgs.ClusteringOption = ClusterType.Clustered
			t_ConstraintArgs.FileGroup = "UserLogs"
			CreateUNIQUEConstraint(t_ConstraintArgs)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' These two single-column non-unique indexes use the overload without a filegroup
			' argument.
			CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(UserActivityLog.Fields.ActionGUID)})
			CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(UserActivityLog.Fields.UserGUID)})
		End Sub

#Region " Public Shared Functions "

		''' <summary>
		''' Call this function to create a foreign key relationship between your table and this one.
		''' </summary>
		''' <param name="p_dsNew">Dataset</param>
		''' <param name="p_TableToRelate">Name of table to set as related.  </param>
		''' <param name="p_FieldToRelate">Name of field in related table that has the Log GUID</param>
		''' <remarks>
		''' Only relates tables to this table, and not the other way around, meaning this table will always be in the "Parent"
		''' role for the purposes of data relationships.
		''' </remarks>
		Friend Shared Sub RelateToLogGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
			' A new instance is created only to get the table name and the GUID column's PermName.
			' The child table's field becomes the foreign-key side, and Cascade is passed for both
			' the delete and update rules.
			Dim t_Schema As New UserActivityLog
			CreateForeignKey(p_dsNew, p_TableToRelate, t_Schema.TableName, p_FieldToRelate, t_Schema.Fn(UserActivityLog.Fields.GUID), DeleteRule:=Rule.Cascade, UpdateRule:=Rule.Cascade)
		End Sub

		''' <summary>
		''' m_Schema is a local here, not the m_DbFields field. The descriptor is keyed on GUID,
		''' with UserGUID in the string array, and the LogGUID fields of both child tables use it.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim m_Schema As New UserActivityLog
			Return New DBField.SchemaRelationship(m_Schema, Fields.GUID.ToString(), New String() {Fields.UserGUID.ToString})
		End Function
#End Region

		''' <summary>
		''' Visible to User.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Always True for this table.
				Return True
			End Get
		End Property

		''' <summary>
		''' Table description.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Identifies the User and provides Activity Date and Time for each Record in the User Activity Log.  Also provides the Source of the User Activity Log."
			End Get
		End Property

	End Class
End Namespace
