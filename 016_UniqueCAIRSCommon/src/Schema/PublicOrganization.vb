' Defines a two-column lookup of public organization names keyed by GUID. Both columns have unique
' constraints, and the table has no foreign keys or indexes of its own. The column collection is
' built on the first DBFields access and then cached. Other schema classes point at this table
' through the shared RelateToGUID and GUIDRelationship helpers. Each helper creates a throwaway
' instance only to read the table name and the GUID column.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities.CAIRSUtil
Imports Unique.Utilities
Imports Unique.CAIRS.APIBase
Imports Unique.Meta
Namespace Schema
	''' <summary>
	''' This is a user configured table for organizations that are available to users outside of cairs.net.
	''' </summary>
	Partial Public Class PublicOrganization : Inherits BaseSharedTable
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition
		Public Enum Fields
			GUID
			Public_Organization_Name = 1001
		End Enum
		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New DBSchema.MetaSchemaProperties()
			result.ActionClass.Add("Organization")
			Return result
		End Function

		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
				.Add(New DBField(TableName, Fields.Public_Organization_Name.ToString, True, GetType(String), 200, DbFieldDefault.Null, , , , "The public name for the organization."))
			End With
			Return m_DbFields
		End Function
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' Besides the GUID, the name itself must be unique, so no two rows can share the same
			' public name.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Public_Organization_Name)})
		End Sub

		''' <summary>
		''' Left empty because both columns here are the table's own key and name. References run
		''' the other way, through RelateToGUID.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the enum member's name, with TableName and a dot in front when the flag is set.
		''' RelateToGUID uses it to name the GUID column.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fname As String = WhichField.ToString
				If IncludeTableInName = True Then
					Return TableName & "." & fname
				Else
					Return fname
				End If
			End Get
		End Property
		Public ReadOnly Property Description() As String
			Get
				Return "A list of organizations that are available to users outside of cairs.net."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' The caller's table and column become the child side of the key, and this table's GUID
		''' becomes the parent side. The caller chooses the delete and update rules.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim tbl As New Schema.PublicOrganization()
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
		''' <summary>
		''' Pairs the GUID key with Public_Organization_Name as the related column list. Other
		''' schemas pass descriptors of this shape into DBField.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim tbl As New Schema.PublicOrganization()
			Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString, New String() {Schema.PublicOrganization.Fields.Public_Organization_Name.ToString})
		End Function

	End Class
End Namespace
