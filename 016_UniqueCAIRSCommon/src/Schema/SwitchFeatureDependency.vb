' Defines the feature dependency table: each row records that one feature code requires another
' for a given switch type. Both code columns point at SwitchFeatureCode. The required code column
' also carries a relationship and a drop-down so it can be chosen by feature, and the switch type
' column draws its choices from the SwitchType enum. Fields are built once, on first access to
' DBFields, and Fn reads each field's PermName, so the constraint and key builders also trigger
' that build.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class SwitchFeatureDependency
	Implements IClsDatabaseSchema
	Implements Utilities.IClsDataDefinition

	Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
		Dim mp As New MetaSchemaProperties()
		mp.ActionClass.Add("Switch")
		Return mp
	End Function

	Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add( _
				New DBField(TableName, _
						Fields.CodeGuid.ToString, _
						True, _
						GetType(Guid), _
						0, _
						DbFieldDefault.PermissionsNotEditable))

		' Held in a local so that a relationship and a drop-down manager can be attached before it
		' joins the collection.
		Dim RequiredCodeGuidDbField = New DBField(TableName, _
			Fields.RequiredCodeGuid.ToString, _
			True, _
			GetType(Guid), _
			0, _
			DbFieldDefault.PermissionsNotEditable, _
			Nothing, Nothing, DBField.SqlAggregateType.None, _
			"Identifies the Required Feature")
		' Passes "Dependency_Feature" to SwitchFeatureCode's relationship builder; the returned
		' relationship ties this column to feature code rows.
		RequiredCodeGuidDbField.Relationship = SwitchFeatureCode.GUIDRelationship("Dependency_Feature")
		RequiredCodeGuidDbField.DropdownManager = New DependentFeatureNameDropDownManger
		m_DbFields.Add(RequiredCodeGuidDbField)

		Dim SwitchTypeDbField = _
				New DBField(TableName, _
						Fields.Switch_Type.ToString, _
						True, _
						GetType(Byte), _
						0, _
						DbFieldDefault.PermissionsNotEditable, _
						Nothing, Nothing, DBField.SqlAggregateType.None, _
						"Provides the Switch Type for the Switch Feature Dependency.")
		' The column is stored as a Byte, and its drop-down manager lists the values of the
		' SwitchType enum.
		SwitchTypeDbField.DropdownManager = DropdownManagerForSwitchType()
		m_DbFields.Add(SwitchTypeDbField)


		Return m_DbFields
	End Function

	''' <summary>
	''' Shared so that other schemas can build the same switch type drop-down; each call returns a
	''' new manager.
	''' </summary>
	Public Shared Function DropdownManagerForSwitchType() As DBField.DropdownManagerClass
		Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchType))
	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get

	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' Uniqueness spans all three columns, so the same feature and required feature pair may
		' appear once for each switch type value.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {
				Fn(Fields.CodeGuid),
				Fn(Fields.RequiredCodeGuid),
				Fn(Fields.Switch_Type)})
	End Sub


	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Both columns reference the code GUID in SwitchFeatureCode, with Rule.None for delete and
		' update, so neither relation cascades changes into dependency rows.
		SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGuid), Rule.None, Rule.None)
		SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.RequiredCodeGuid), Rule.None, Rule.None)

	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub


	Enum Fields
		CodeGuid
		Switch_Type
		RequiredCodeGuid

	End Enum
	''' <summary>INDEX: Returns the DBField object for the specified field</summary>
	Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return Me.DBFields.Item(WhichField.ToString)
		End Get
	End Property


	Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim strName As String
			' Return the name of the field so other schema classes can make filter values below
			strName = Me.DBFieldItem(WhichField).PermName
			If IncludeTableInName = True Then strName = TableName & "." & strName

			Return strName
		End Get
	End Property
	''' <summary>
	''' Returns the SQL Join between the current table and another table
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' Returns Fn with the table prefix, followed by the operator and value exactly as given,
		' with no spaces added.
		Return Fn(WhichField, True) & [Operator] & Value
	End Function

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Identifies the Feature and the Required Feature, and provides the Switch Type."
		End Get
	End Property
End Class
End Namespace
