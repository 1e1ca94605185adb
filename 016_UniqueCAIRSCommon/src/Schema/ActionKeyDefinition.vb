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
	''' Table used to hold all possible Action Keys.
	''' </summary>
	Partial Public Class ActionKeyDefinition
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' System table in the "Users" action class. It is the parent for
		''' UserActivityLog.ActionGUID.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim t_metaProp As New Meta.DBSchema.MetaSchemaProperties
			With t_metaProp
				.IsSystemTable = True
				.ActionClass.Add("Users")
			End With
			Return t_metaProp
		End Function

#Region " SQL Identifiers "
		Public Shadows ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Const TblName As String = "System_Action_Key_Definition"
		Public Enum Fields
			GUID
			Action_Key
			Action_Name
		End Enum
#End Region
		Private m_DbFields As DBFieldCollection

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' Unlike the other GUID keys in these tables, no DbFieldDefault is given for this
				' GUID.
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
				.Add(New DBField(TableName, Fields.Action_Key.ToString, True, GetType(System.String), 100, p_fieldDescription:=""))
				.Add(New DBField(TableName, Fields.Action_Name.ToString, True, GetType(System.String), 100, p_fieldDescription:=""))

			End With

			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Request to create any standard table constraints (Unique, etc)
		''' </summary>
		''' <param name="dsNew">DataSet with table to use (can look up using table name string from this object)</param>
		''' <remarks>Do not record the constraints in this table schema.  That is done at a different stage in the process.</remarks>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Action_Key and GUID are each unique, so either one identifies an action. Action_Name
			' has no unique constraint, so two keys may share a name.
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.Action_Key)})
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.GUID)})
		End Sub

		''' <summary>
		''' Should fill in if any FK constraints are desired upon table creation.
		''' </summary>
		''' <param name="dsNew"></param>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

			' Action_Name gets only a non-unique index, in line with names being allowed to
			' repeat.
			Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Action_Name)})

		End Sub
		''' <summary>
		''' Resolves through DBFieldItem, so the first call builds the field collection.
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

		Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
#Region " Functions related to relating other tables to this one"

		''' <summary>
		''' Builds a new schema instance on each call and pairs the GUID key with the Action_Name
		''' column.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim t_Issuer As New ActionKeyDefinition
			Return New DBField.SchemaRelationship(t_Issuer, Fields.GUID.ToString(), New String() {Fields.Action_Name.ToString})
		End Function
		''' <summary>
		''' Call this function to create a foreign key relationship between your table and this one.
		''' </summary>
		''' <param name="p_dsNew">Dataset</param>
		''' <param name="p_TableToRelate">Name of table to set as related.  </param>
		''' <param name="p_FieldToRelate">Name of field in related table that has the Action GUID</param>
		''' <remarks>
		''' Only relates tables to this table, and not the other way around, meaning this table will always be in the "Parent"
		''' role for the purposes of data relationships.
		''' </remarks>
		Friend Shared Sub RelateToActionGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
			' Delete and update rules default to Rule.None, so a caller that passes neither gets
			' no cascade. UserActivityLog.CreateForeignKeyConstraints relies on these defaults.
			Dim t_Schema As New ActionKeyDefinition()
			CreateForeignKey(p_dsNew, p_TableToRelate, t_Schema.TableName, p_FieldToRelate, t_Schema.Fn(ActionKeyDefinition.Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
		End Sub

#End Region

		''' <summary>
		''' Visible to User.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Table description.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Provides an Action Key for the User Activity Log."
			End Get
		End Property

	End Class
End Namespace
