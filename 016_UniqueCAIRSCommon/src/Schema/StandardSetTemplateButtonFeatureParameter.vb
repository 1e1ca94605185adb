' Describes the table that holds custom feature setting values for a standard set template button
' feature: five columns, a unique row key, two foreign keys and two lookup indexes. The column
' collection is built lazily the first time DBFields is read and is then cached in m_DbFields,
' which the indexer also reads through. Fn takes column names straight from the Fields enum text
' rather than from a built DBField, so the constraint and index builders do not force the
' collection to be created.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod
Namespace Schema
	''' <summary>
	''' Keeps track of the values for custom feature setting parameters that are needed to configure a feature in a switch.
	''' </summary>
	Partial Public Class StandardSetTemplateButtonFeatureParameter
		Implements IClsDatabaseSchema
		Implements Utilities.IClsDataDefinition

		''' <summary>
		''' Tags the table with the StandardSetTemplate action class only; no sync fields are
		''' registered here.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim mp As New MetaSchemaProperties()
			mp.ActionClass.Add("StandardSetTemplate")
			Return mp
		End Function

		Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Reached from DBFields when the cache is empty. It assigns m_DbFields itself as well as
		''' returning it, so calling it again would replace the cached collection with a fresh one.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, _
								Fields.GUID.ToString, _
								True, _
								GetType(Guid), _
								0, _
								DbFieldDefault.PermissionsNoAudit))

			m_DbFields.Add(New DBField(TableName, _
						   Fields.StandardSetTemplateButtonFeatureGUID.ToString, _
						   True, _
						   GetType(Guid), _
						   0, _
						   DbFieldDefault.PermissionsNotEditable, _
						   nothing, _
						   Nothing, DBField.SqlAggregateType.None, _
						   "Relates to the standard button feature.", _
						   False))
			m_DbFields.Add(New DBField(TableName, _
						   Fields.SwitchFeatureCodeCustomFieldGUID.ToString, _
						   True, _
						   GetType(Guid), _
						   0, _
						   DbFieldDefault.PermissionsNotEditable, _
						   nothing, _
						   Nothing, DBField.SqlAggregateType.None, _
						   "Relates to the custom field for the related feature.", _
						   False))
			m_DbFields.Add(New DBField(TableName, _
						   Fields.Feature_Setting_Value.ToString, _
						   False, _
						   GetType(String), _
						   0, _
						   DbFieldDefault.PermissionsNotEditable, _
						   nothing, _
						   Nothing, DBField.SqlAggregateType.None, _
						   "The setting value for the feature custom field.", _
						   False))

			m_DbFields.Add(New DBField(TableName, _
						   Fields.Feature_Setting_Position.ToString, _
						   False, _
						   GetType(Guid), _
						   0, _
						   DbFieldDefault.PermissionsNotEditable, _
						   nothing, _
						   Nothing, DBField.SqlAggregateType.None, _
						   "The position of the setting, if there is more than one setting.  Feature settings with no position are shown first.", _
						   False))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				' The first read builds and stores the collection; later reads, including every
				' indexer lookup, reuse that same instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get

		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only the row GUID is made unique, so nothing here stops one button feature from
			' having several rows for the same custom field.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Cascade on delete and update carries changes to a parent button feature row into its
			' parameter rows. The custom field link below uses Rule.None, so it does not cascade.
			StandardSetTemplateButtonFeature.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateButtonFeatureGUID), Rule.Cascade, Rule.Cascade)
			SwitchFeatureCodeCustomField.RelateToCodeFieldGUID(dsNew, TableName, Fn(Fields.SwitchFeatureCodeCustomFieldGUID), Rule.None, Rule.None)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' The index leads with the parent key and then the position, so one button feature's
			' settings can be found together and in position order.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetTemplateButtonFeatureGUID), Fn(Fields.Feature_Setting_Position)})
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchFeatureCodeCustomFieldGUID)})
		End Sub


		Public Enum Fields
			GUID
			StandardSetTemplateButtonFeatureGUID
			SwitchFeatureCodeCustomFieldGUID
			Feature_Setting_Value
			Feature_Setting_Position
		End Enum


		''' <summary>INDEX: Returns the DBField object for the specified field</summary>
		Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' The key is the enum name, which matches the names given to the fields in
				' GetFields.
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property


		Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strName As String
				strName = WhichField.ToString
				' With IncludeTableInName set, Fields.GUID becomes "<TableName>.GUID"; otherwise
				' it is just "GUID".
				If IncludeTableInName = True Then strName = TableName & "." & strName
				Return strName
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Keeps track of the values for custom feature setting parameters that are needed to configure a feature in a switch."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

	End Class
End Namespace
