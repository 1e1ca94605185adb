' Defines the lookup table of call security levels, each a Byte key with an optional text
' description. Security_Level is its only uniqueness rule, and it declares no foreign keys or
' indexes. As a result, nothing in these classes ties the Byte Security_Level columns of MMPinData
' and MMAllowedDialPattern to it. Column definitions are built once per instance and cached for
' DBFields, with Fn and DBFieldItem mapping Fields members to names and entries.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.XPath
Imports System.Data
Imports System.Math
Imports System.ComponentModel
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ADOMod.ADOExtensionMethods
Imports Unique.Utilities.Events
Imports Unique.Utilities

Namespace Schema
	Partial Public Class MMSecurityLevel
		Inherits Unique.CAIRS.Common.Schema.BaseMMTable
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		
		Public Enum Fields
			Security_Level
			Description
		End Enum
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties
			With props
				' Filed under "SystemSettings" rather than the "SetManagement" used by the other
				' three schema classes shown.
				.ActionClass.Add("SystemSettings")
			End With
			Return props
		End Function
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' Unlike the other columns, this one is added without a description; as a Byte
				' under the unique constraint, at most 256 distinct levels (0 to 255) can exist.
				.Add(New DBField(TableName, MMSecurityLevel.Fields.Security_Level.ToString, True, GetType(System.Byte), 0, DbFieldDefault.NotDefined))
				.Add(New DBField(TableName, MMSecurityLevel.Fields.Description.ToString, False, GetType(System.String), 255, DbFieldDefault.NotDefined, Nothing, Nothing, Nothing, "Describes this level of security."))
			End With
			Return m_DbFields
		End Function
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Makes Security_Level act as the table's key, so no two rows can describe the same
			' level.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(MMSecurityLevel.Fields.Security_Level))
		End Sub
		
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
		
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim name As String = WhichField.ToString
				If IncludeTableInName Then name = TableName & "." & name
				Return name
			End Get
		End Property
		''' <summary>
		''' Returns the table's own description; the Description column is reached through
		''' Fields.Description, Fn and DBFieldItem, not through this property.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Defines security levels for calls.  Higher security levels have all of the calling privileges of lower security levels."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
