' Defines the land radio table: its columns and sizes, a GUID key with a new-GUID default,
' uniqueness of GUID and serial number, foreign keys to building and organization, and indexes on
' the three GUID reference columns. GetFields builds the column list, and DBFields caches it in
' m_DbFields for DBFieldItem. Fn, by contrast, builds names from enum text alone. Two shared
' members let other schemas point at this table: RelateToGUID adds a foreign key to its GUID, and
' GUIDRelationship describes the GUID and serial number pair for their field definitions.
Imports System.Data
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class LandRadio
	Implements IClsDatabaseSchema, IClsDataDefinition
	''' <summary>
	''' GetFields adds one column per member in this same order, each named by the member's
	''' ToString.
	''' </summary>
	Enum Fields
		GUID
		Radio_Serial_Number
		Radio_Part_Number
		Radio_Frequency
		RadioTypeGUID 'enhancement 2801--begin--
		BuildingGUID
		Alternate_Location
		Room
		Cage
		Condition
		Commodity_Code
		DoDAAC
		Dra
		Radio_Manufacturer
		Radio_Model_Number
		Radio_Model_Description
		Asset_Type
		Radio_User_Name
		Radio_User_Phone
		Radio_User_Email
		OrganizationGUID
		Radio_Memo
		Radio_Network
		Radio_Transmit
		Radio_Receive
		PWCS_Equipment_Type
		Trunk_Capable
		Classification_Code
		Radio_Vehicle
		Radio_Misc_1
		Radio_Misc_2
		Radio_Misc_3
		Radio_Misc_4
		Radio_Misc_5
		' The radio's name, vendor, ACF and position, which 018 LandRadio names the radio by and reads for a new work order.
		Name
		VendorName
		ACF
		Latitude
		Longitude
	End Enum
	''' <summary>
	''' Each call builds new properties: the action class is this table's own name, work orders may
	''' take attachments, and the serial number column is listed as needed by sync.
	''' </summary>
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		GetMetaProperties = New MetaSchemaProperties
		GetMetaProperties.ActionClass.Add(TblName)
		GetMetaProperties.AllowWorkOrderAttachment = True

		GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Radio_Serial_Number))
	End Function

	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		' DbFieldDefault.NewGuid gives the key column a new-GUID default.
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Serial_Number.ToString, True, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Part_Number.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Frequency.ToString, False, GetType(String), 50, , , , , "The frequency that the radio is using."))
		' The LandRadioType relationship is recorded on the field, but CreateForeignKeyConstraints
		' adds no key for this column; it only gets an index in CreateIndexes.
		m_DbFields.Add(New DBField(TableName, Fields.RadioTypeGUID.ToString, False, GetType(Guid), , , LandRadioType.GUIDRelationship, , , "Identifies the type of land radio."))
		' Each of the three GUID reference columns carries the relationship object of the table it
		' points at. Only the building and organization columns also get foreign keys in
		' CreateForeignKeyConstraints.
		m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, True, GetType(Guid), , , Building.GUIDRelationship(True, Nothing)))
		m_DbFields.Add(New DBField(TableName, Fields.Alternate_Location.ToString, False, GetType(String), 250, , , , , "Another name that identifies the location of the radio."))
		m_DbFields.Add(New DBField(TableName, Fields.Room.ToString, False, GetType(String), 50))
		m_DbFields.Add(New DBField(TableName, Fields.Cage.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Condition.ToString, False, GetType(String), 150))

		m_DbFields.Add(New DBField(TableName, Fields.Commodity_Code.ToString, False, GetType(String), 50))

		m_DbFields.Add(New DBField(TableName, Fields.DoDAAC.ToString, False, GetType(String), 20, , , , , "The Department of Defense Activity Address Code."))
		m_DbFields.Add(New DBField(TableName, Fields.Dra.ToString, False, GetType(String), 20, , , , , "A sub-code that somehow relates to the DoDAAC, but not sure."))

		m_DbFields.Add(New DBField(TableName, Fields.Radio_Manufacturer.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Model_Number.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Model_Description.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Asset_Type.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_User_Name.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_User_Phone.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_User_Email.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , , OrgData.GUIDRelationship(Nothing)))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Memo.ToString, False, GetType(String), 150))

		'Added New Fields
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Network.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Transmit.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Receive.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.PWCS_Equipment_Type.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Trunk_Capable.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Classification_Code.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Vehicle.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Misc_1.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Misc_2.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Misc_3.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Misc_4.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Radio_Misc_5.ToString, False, GetType(String), 150))
		m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, False, GetType(String), 150, , , , , "The name of the radio."))
		m_DbFields.Add(New DBField(TableName, Fields.VendorName.ToString, False, GetType(String), 150, , , , , "The vendor of the radio."))
		m_DbFields.Add(New DBField(TableName, Fields.ACF.ToString, False, GetType(String), 50, , , , , "The ACF of the radio."))
		' Latitude and Longitude are decimals passed with no size.
		m_DbFields.Add(New DBField(TableName, Fields.Latitude.ToString, False, GetType(Decimal), , , , , , "The latitude of the radio."))
		m_DbFields.Add(New DBField(TableName, Fields.Longitude.ToString, False, GetType(Decimal), , , , , , "The longitude of the radio."))
		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built on first access only, and every later DBFieldItem call reads
			' from this one collection.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' GUID and Radio_Serial_Number must each be unique, so two radios cannot share a serial
		' number; GUIDRelationship pairs these same two columns.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Radio_Serial_Number))
	End Sub

	Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Both keys pass Rule.None for delete and update, so nothing is cascaded into radio rows
		' when a building or organization row changes.
		Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), System.Data.Rule.None, System.Data.Rule.None)
		OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), System.Data.Rule.None, System.Data.Rule.None)
	End Sub


	Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		' These indexes are non-unique because many radios may share one building, organization or
		' radio type.
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BuildingGUID))
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
		'enhancement #2810--begin--
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.RadioTypeGUID))
		'enhancement #2810--end--
	End Sub

	Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			' The enum text matches the name each field was added under in GetFields.
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Uses the enum text directly without reading the field collection; for example,
			' Fn(Fields.Room, True) gives TableName followed by ".Room".
			Dim FieldName As String = WhichField.ToString
			If IncludeTableInName Then
				FieldName = TableName & "." & FieldName
			End If
			Return FieldName
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return "Keeps track of Land Radios."
		End Get
	End Property
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' A throwaway instance supplies the table name and GUID column, since both are instance
	''' members. The foreign key runs from the caller's table and column to this table's GUID with
	''' the caller's delete and update rules, as BilledAssignmentLandRadioAssoc does with Cascade.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
		Dim dst As New LandRadio
		ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dst.TableName, p_GUIDFieldToRelate, dst.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub
	''' <summary>
	''' Names a new LandRadio as the schema, with GUID as the key column and Radio_Serial_Number as
	''' its partner. Referring schemas pass the result into a DBField, as this file does with the
	''' LandRadioType, Building and OrgData relationships.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim dst As New LandRadio
		Return New DBField.SchemaRelationship(dst, Fields.GUID.ToString, Fields.Radio_Serial_Number.ToString)
	End Function

End Class
End Namespace
