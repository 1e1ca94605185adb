' Defines a table that records which beta features are switched on for which user, with one row
' per user and feature pair. Its FeatureName column uses the nested BetaFeatures manager, which
' fills its dropdown from the security model's feature list rather than from stored rows. Column
' definitions are built lazily on the first read of DBFields and then cached.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Framework.Security.Model
Imports Utility = Unique.CAIRS.Common.Schema.Helpers.Utility
Imports Display = Unique.CAIRS.Common.Display

Namespace Schema
	Public Class UserBetaFeature
		Implements IClsDatabaseSchema, IClsDataDefinition

		Public Enum Fields
			GUID
			UserGUID
			FeatureName
		End Enum

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim pd As New MetaSchemaProperties
			pd.ActionClass.Add("Users")
			Return pd
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Public Class BetaFeatures
			Inherits DBField.DropdownManagerClass

			''' <summary>
			''' Marks this manager as supplying its own dropdown through CustomDropdown.
			''' </summary>
			Public Sub New()
				m_HasCustomDropdown = True
			End Sub

			''' <summary>
			''' Builds a one-column string table named after the FeatureName dropdown. It adds each
			''' listed feature with f as its value and f.ToString() as its text. dropArgs is not
			''' read.
			''' </summary>
			Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
				Dim helper As New DropdownHelper
				Dim nm = Display.Properties.DropDownTableName(Fields.FeatureName.ToString)
				Dim tableDefinition As New Utility.DropdownTableStandard(nm, GetType(String))
				Dim table = Utility.GetDataTableFromSchema(tableDefinition)
				' Global is needed here because, inside this nested class, the bare name
				' BetaFeatures would refer to the class itself rather than to the security model
				' type.
				Dim features = Global.Unique.Framework.Security.Model.BetaFeatures.GetFeaturesList()
				For Each f In features
					tableDefinition.AddToTable(table, f, f.ToString())
				Next
				Return table
			End Function
		End Class

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , DbFieldDefault.Blank, , , , "Reference to the user"))
			m_DbFields.Add(New DBField(TableName, Fields.FeatureName.ToString, True, GetType(String), 255, DbFieldDefault.Blank, , , , "Name of the feature to turn on", , New BetaFeatures))

			Return m_DbFields
		End Function

		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
			' UserGUID and FeatureName together are unique, so a user can hold each feature at
			' most once, and a duplicate pair fails the constraint.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.UserGUID), Fn(Fields.FeatureName)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub


		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Returns the enum text as it stands, so the column name always matches the member name.
		''' For example, Fn(Fields.FeatureName, True) gives TableName followed by ".FeatureName".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim ret As String = WhichField.ToString
				If IncludeTableInName Then ret = TableName & "." & ret
				Return ret
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Gives the administrator the ability to turn on unfinished beta features for specific users."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
