' Defines the table of AS5300 SIP phone users. Its columns are built lazily from the Fields enum
' and point through schema relationships at the switch, number plan listing, site and organization
' tables. The Domain and Type columns use custom dropdowns whose values are loaded through
' AS5300DataAccess when the request's DataSet has rows. The constraint and index hooks run against
' a new DataSet. The shared RelateToGUID and GUIDRelationship helpers let other tables, such as
' the API cache, reference a phone by its GUID. GetChanges reports the columns that have been
' removed from the table.
Imports Unique.CAIRS.Common.Switch
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data.SqlDbType
Imports Unique.CAIRS.Common.Display
Imports Unique.SwitchAPI
Imports Unique.SwitchAPI.AS5300
Imports Unique.Utilities

Namespace Schema

	''' <summary>
	''' Defines the AS5300Phone table.
	''' </summary>
	Partial Public Class AS5300Phone
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema


		''' <summary>
		''' Member names become column names through ToString, so they must match the names used in
		''' GetFields, Fn and GetChanges.
		''' </summary>
		Public Enum Fields

			GUID
			SwitchGUID
			Domain
			Type

			''' <summary>
			''' Contains the E.164 designation of the SIP phone.  This will also be the user name.
			''' </summary>
			User_Directory_Number

			''' <summary>
			''' Contains the Directory Number tied to the Number Plan Listing Table
			''' </summary>
			NumberPlanListingGuid

			First_Name
			Last_Name
			EMail_Address
			AS5300_Port
			AS5300_Call_Pickup_Group
			AS5300_Misc_1

			''' <summary>
			''' Holds the MWI information for this phone.
			''' </summary>
			AS5300_Misc_2
			AS5300_Misc_3
			AS5300_Misc_4
			AS5300_Misc_5
			SiteGUID
			OrganizationGUID

			''' <summary>
			''' Defines whether the Directory Number is published in the Directory Publishing items.
			''' </summary>
			Publishing

		End Enum

		Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties
			Ret.ActionClass.Add("SetManagement")
			' Lists the switch GUID and directory number as the columns the switch sync needs,
			' passing them through Fn so the names match the enum.
			Ret.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))
			Ret.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.User_Directory_Number))
			Return Ret
		End Function
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' The four GUID columns SwitchGUID, NumberPlanListingGuid, SiteGUID and OrganizationGUID
		''' get relationship objects from the tables they reference. Domain and Type get custom
		''' dropdown managers plus a filter naming SwitchGUID.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
			m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DBField.RelationshipDefault, Switch.GUIDRelationship(Nothing), , , "The GUID for the AS5300 Switch."))
			' Domain is limited to 128 characters. It is filled from DropdownDomainField, and its
			' relationship filter names SwitchGUID.
			m_DbFields.Add(New DBField(TableName, Fields.Domain.ToString, True, GetType(String), 128, DBField.RelationshipDefault, , , , "The domain as defined in the switch.", , New DropdownDomainField, True, New DBField.SchemaRelationshipFilter(New String() {Fields.SwitchGUID.ToString})))
			m_DbFields.Add(New DBField(TableName, Fields.Type.ToString, True, GetType(String), 128, DBField.RelationshipDefault, , , , "The type as defined in the switch.", , New DropdownTypeField, True, New DBField.SchemaRelationshipFilter(New String() {Fields.SwitchGUID.ToString})))
			m_DbFields.Add(New DBField(TableName, Fields.User_Directory_Number.ToString, True, GetType(String), 64, DBField.RelationshipDefault, , , , "The directory number (and user name) of the SIP user."))
			m_DbFields.Add(New DBField(TableName, Fields.NumberPlanListingGuid.ToString, False, GetType(Guid), , DBField.RelationshipDefault, NumberPlanListing.GUIDRelationship(Nothing), , , "Number Plan Listing that Directory Number is tied too"))
			m_DbFields.Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(String), 128, DBField.RelationshipDefault, , , , "The first name of the user."))
			m_DbFields.Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(String), 128, DBField.RelationshipDefault, , , , "The last name of the user."))
			m_DbFields.Add(New DBField(TableName, Fields.EMail_Address.ToString, False, GetType(String), 254, DBField.RelationshipDefault, , , , "The email address of the user."))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Port.ToString, False, GetType(String), 50, DBField.RelationshipDefault, , , , "The switch port for this set."))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Call_Pickup_Group.ToString, False, GetType(String), 50, DBField.RelationshipDefault, , , , "The Call Pickup Group ID."))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Misc_1.ToString, False, GetType(String), 255))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Misc_2.ToString, False, GetType(String), 255))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Misc_3.ToString, False, GetType(String), 255))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Misc_4.ToString, False, GetType(String), 255))
			m_DbFields.Add(New DBField(TableName, Fields.AS5300_Misc_5.ToString, False, GetType(String), 255))

			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DBField.RelationshipDefault, Site.GUIDRelationship(Nothing, False), , , "Identifies the Site associated with the phone."))
			m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DBField.RelationshipDefault, OrgData.GUIDRelationship(Nothing), , , "Identifies the Organization associated with the phone."))


			' Publishing is a Byte that defaults to zero. Its choices come from the
			' DirectoryLine.Publish_Options enum through PublishStatusDropDown.
			Dim psDBField As DBField = New DBField(TableName, Fields.Publishing.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero)
			psDBField.DropdownManager = PublishStatusDropDown()
			m_DbFields.Add(psDBField)

			Return m_DbFields

		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Lazily builds the collection once and reuses it on later calls.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' A composite unique key lets the same directory number appear in different domains
			' but not twice in one. For example, "1001" in domains A and B is accepted, while a
			' second "1001" in A is rejected.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.User_Directory_Number), Fn(Fields.Domain)})
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			' The foreign keys here all pass Rule.None for delete and update, so no change is
			' cascaded from the switch, assignment or site tables into this one.
			Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
			' Links this table's GUID with the Assignment column AS5300SetGUID.
			Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, TableName, Fn(Fields.GUID), Assignment.Fields.AS5300SetGUID, System.Data.Rule.None, System.Data.Rule.None)
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)

		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

			' Both indexes are non-unique because many phones can share one switch or one site.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})

		End Sub


		''' <summary>
		''' Looks a field up by the enum member's name, so every Fields member needs a matching
		''' GetFields entry.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Fn(Fields.Domain) returns "Domain", while passing True as the second argument prefixes
		''' it with TableName and a dot.
		''' </summary>
		Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Ret = WhichField.ToString
				If IncludeTableInName Then Ret = TableName & "." & Ret
				Return Ret
			End Get
		End Property

		ReadOnly Property Description As String
			Get
				Return "The list of AS5300 SIP users.  This list is populated by a switch sync with an AS5300 switch."
			End Get
		End Property

		ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property


		''' <summary>
		''' Creates a foreign key from the given column of another table to this table's GUID
		''' column, using the rules the caller passes. A temporary instance is created because
		''' TableName and Fn are instance members.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
																	ByVal p_TableToRelate As String, _
																	ByVal p_GUIDFieldToRelate As String, _
																	ByVal DeleteRule As System.Data.Rule, _
																	ByVal UpdateRule As System.Data.Rule)
			Dim axi As New AS5300Phone
			ADOMod.CreateForeignKey( _
					p_dsNew, _
					p_TableToRelate, _
					axi.TableName, _
					p_GUIDFieldToRelate, _
					axi.Fn(AS5300Phone.Fields.GUID), _
					DeleteRule, _
					"", _
					UpdateRule)
		End Sub

		''' <summary>
		''' Builds a relationship keyed on this table's GUID that shows User_Directory_Number as its
		''' display column.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

			Dim axi As New AS5300Phone
			Return New DBField.SchemaRelationship(axi, AS5300Phone.Fields.GUID.ToString, New String() {Fields.User_Directory_Number.ToString})

		End Function

		''' <summary>
		''' The dropdown's entries are taken from the Publish_Options enum type.
		''' </summary>
		Public Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass

			Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))

		End Function

		''' <summary>
		''' Sets the custom flag and turns off preloading, so the domain list is produced by
		''' CustomDropdown on demand rather than ahead of time.
		''' </summary>
		Private Class DropdownDomainField
			Inherits DBField.DropdownManagerClass

			Sub New()
				m_hasCustomDropdown = True
				DropDownIsPreloaded = False
			End Sub

			Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

				' For the "AS5300Phone.SELECT" action no dropdown table is built, and Nothing is
				' returned.
				If dropArgs.ModelState.ActionKey = "AS5300Phone.SELECT" Then Return Nothing

				' TryCast yields Nothing when the model state's "DataSet" entry is not a DataSet.
				' Domains are only loaded when IsDatasetWithRows accepts it; otherwise the empty
				' table built from the schema is returned.
				Dim ds As DataSet = TryCast(dropArgs.ModelState.HashTable("DataSet"), DataSet)
				Dim LookupTable As String = DropDownTableName(AS5300Phone.Fields.Domain.ToString)
				Dim DropDownDef As New Utility.DropdownTableStandard(LookupTable, GetType(String))

				' Create a blank table defined from the schema information
				Dim tbl As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(DropDownDef, False, False)

				If ADOMod.IsDatasetWithRows(ds) Then

					'    Get the contents of the drop down table
					Dim raList As List(Of String) = AS5300DataAccess.LoadDomainList(dropArgs.ModelState)

					For Each itm As String In raList
						' Each domain string is added as both the stored value and the displayed
						' text.
						DropDownDef.AddToTable(tbl, itm, itm)
					Next

				End If

				Return tbl

			End Function

		End Class

		''' <summary>
		''' Works the same way as DropdownDomainField, but it fills the Type column's dropdown from
		''' AS5300DataAccess.LoadTypeList.
		''' </summary>
		Private Class DropdownTypeField
			Inherits DBField.DropdownManagerClass

			Sub New()
				m_hasCustomDropdown = True
				DropDownIsPreloaded = False
			End Sub

			Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

				' Returns Nothing for the "AS5300Phone.SELECT" action, so no type list is built
				' there.
				If dropArgs.ModelState.ActionKey = "AS5300Phone.SELECT" Then Return Nothing

				Dim ds As DataSet = TryCast(dropArgs.ModelState.HashTable("DataSet"), DataSet)
				Dim LookupTable As String = DropDownTableName(AS5300Phone.Fields.Type.ToString)
				Dim DropDownDef As New Utility.DropdownTableStandard(LookupTable, GetType(String))

				' Create a blank table defined from the schema information
				Dim tbl As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(DropDownDef, False, False)

				' Types are loaded only when the request's DataSet has rows; otherwise the empty
				' schema-shaped table is returned.
				If ADOMod.IsDatasetWithRows(ds) Then

					'    Get the contents of the drop down table
					Dim raList As List(Of String) = AS5300DataAccess.LoadTypeList(dropArgs.ModelState)

					For Each itm As String In raList
						DropDownDef.AddToTable(tbl, itm, itm)
					Next

				End If

				Return tbl

			End Function

		End Class

		''' <summary>
		''' Reports the IP_Address and Mac_Address columns as deleted from this table.
		''' </summary>
		Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

			Dim Ret As New List(Of ChangeSchemaItem)

			Ret.Add(ChangeSchemaItem.DeletedField("IP_Address", #1/19/2014#))
			Ret.Add(ChangeSchemaItem.DeletedField("Mac_Address", #1/19/2014#))

			Return Ret
		End Function

	End Class

End Namespace
