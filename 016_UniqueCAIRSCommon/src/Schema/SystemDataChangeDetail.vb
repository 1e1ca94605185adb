' Describes a system table holding one row per changed field, each tied by SystemDataChangeGUID to
' a row of SystemDataChange. Every row keeps a readable value, an optional raw value and the value
' before an update. For Guid fields it also keeps the old and new Guid in their own typed columns.
' GetMetaProperties records links from those two Guid columns to SystemRecordReference.
' CreateForeignKeyConstraints builds only the cascading link to the parent change, and
' CreateIndexes adds lookups by parent, old Guid and new Guid.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SystemDataChangeDetail
		Implements IClsDatabaseSchema, IClsDataDefinition

		Private m_DbFields As DBFieldCollection

		Public Enum Fields
			GUID
			SystemDataChangeGUID
			Field_Name
			Caption
			Value
			Raw_Value
			Original_Value_Before_Update
			Original_Raw_Value_Before_Update
			OldGUID
			NewGUID
		End Enum

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties()

			props.IsSystemTable = True
			props.ActionClass.Add("SystemMetadataMain")
			' These two links exist only as metadata; no DataSet foreign key is created for
			' OldGUID or NewGUID, so the DataSet does not enforce them.
			props.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.OldGUID), "SystemRecordReference"))
			props.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.NewGUID), "SystemRecordReference"))
			Return props
		End Function

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(guid), , DbFieldDefault.NewGuid))
			' Holds the parent SystemDataChange row's GUID; the foreign key and the first index
			' below are built on this column.
			m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), 255, , , , , "The field being updated."))
			' No type is passed here or for the value columns that follow, so DBField's own
			' default type applies to them; only Caption and Field_Name are given a length of 255.
			m_DbFields.Add(New DBField(TableName, Fields.Caption.ToString, , , 255, , , , ,
									   "Link to the caption for this field.  Can be used in reporting for display purposes, when available."))
			m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, , , , , , , ,
									   "The value of the field, in a readable form, if any.  " &
									   "For a deleted record, this is the value of the field BEFORE " &
									   "the record was deleted.  For new and updated fields, this is " &
									   "the NEW value of the field AFTER the add or update."))
			m_DbFields.Add(New DBField(TableName, Fields.Raw_Value.ToString, , , , , , , ,
									   "The raw value of the field, if any.  If a field does not require translation, or is " &
									   "a GUID, then this value is empty.  This is only available for reference fields, " &
									   "when the raw value is a GUID or some other value that translates to text.  This value " &
									   "would make sense to the system but not to a user trying to read this value.  " &
									   "For a deleted record, this is the value of the field BEFORE " &
									   "the record was deleted.  For new and updated fields, this is " &
									   "the NEW value of the field AFTER the add or update."))
			m_DbFields.Add(New DBField(TableName, Fields.Original_Value_Before_Update.ToString, , , , , , , ,
									   "Only for Updates.  Always empty for added and deleted records. " &
									   "The value of the field before an update occurred, in a readable form, if any."))
			m_DbFields.Add(New DBField(TableName, Fields.Original_Raw_Value_Before_Update.ToString, , , , , , , ,
									   "Only for Updates.  Always empty for added and deleted records, " &
									   "or for non-reference or GUID fields. The raw value of the field before an update occurred, without translation."))
			' OldGUID and NewGUID pass False in the third argument, unlike the key columns, and
			' are typed as Guid so they can be related and indexed.
			m_DbFields.Add(New DBField(TableName, Fields.OldGUID.ToString, False, GetType(Guid), , , , , ,
									   "The old GUID value for this field, if the field is a GUID data type, and there is an old value."))
			m_DbFields.Add(New DBField(TableName, Fields.NewGUID.ToString, False, GetType(Guid), , , , , ,
									   "The new GUID value for this field, if the field is a GUID data type, and there is a new value."))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.Cascade for both rules means that, as in ADO.NET, removing a change row removes
			' its detail rows and a changed parent GUID is copied into them.
			SystemDataChange.RelateToGUID(dsNew, TableName, Fn(Fields.SystemDataChangeGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			'Create the Indexes here 
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SystemDataChangeGUID))
			' OldGUID and NewGUID lead their own indexes so lookups by a record's Guid value can
			' use them; SystemDataChangeGUID is the second column of each.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OldGUID), Fn(Fields.SystemDataChangeGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.NewGUID), Fn(Fields.SystemDataChangeGUID))
		End Sub

		Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = WhichField.ToString
				If IncludeTableInName Then Result = TableName & "." & Result
				Return Result
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Keeps track of change details in a way that avoids using JSON formatted strings.  This makes generating reports from this data possible."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
