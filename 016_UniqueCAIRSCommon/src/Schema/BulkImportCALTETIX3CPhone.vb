' Defines the staging table that holds one row per phone record in a CALTETIX bulk import: its
' columns, unique key, foreign keys, indexes, column-rename history and extra metadata
' relationships. Column definitions are built lazily by GetFields the first time DBFields is read,
' then cached in m_DbFields. Location columns, constraints and indexes are not listed here but are
' added by a fresh BulkImportBase_Location at the same point in each of the three build steps.
' Every column name is produced by Fn from the Fields enum, and the IClsAccountUserSchema
' properties expose those names to the shared dropdown and location code.
Imports Unique.Utilities

Namespace Schema

	''' <summary>
	''' Schema for the table holding one row per phone record in an CALTETIX bulk import project. The
	''' enum member names below are the column names, and this class also supplies the account,
	''' organization, site and subscriber columns through IClsAccountUserSchema.
	''' </summary>
	Public Class BulkImportCALTETIX3CPhone
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema
		Implements IClsAccountUserSchema

		''' <summary>
		''' Cache for the column definitions; it stays Nothing until DBFields is first read, after
		''' which DBFields keeps returning this same collection.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		''' <summary>
		''' Used as the table name on every DBField and as the key for dsNew.Tables in the
		''' constraint and index methods.
		''' </summary>
		Private Const TblName As String = "BulkImportCALTETIX3CPhone"

		''' <summary>
		''' TableName1 returns this same value for IClsAccountUserSchema, so both interfaces report
		''' one table name.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Builds a new collection on every call and overwrites m_DbFields. Columns are added in
		''' this order, with the location columns placed between the billing dates and the CALTETIX
		''' columns.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			' The third argument is True only for GUID, Import_Status and BulkImportProjectGUID;
			' every other column passes False.
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			' The status is stored as a Byte, and its dropdown choices come from the
			' BulkImportFile.ImportStatus enum type rather than from a related table.
			m_DbFields.Add(New DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), , DbFieldDefault.Warning, , , , "Provides information about the import status of the current record.", , New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportFile.ImportStatus))))
			m_DbFields.Add(New DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , DbFieldDefault.Warning, , , , "Notes related to the import of this record, including failure details, if any."))
			m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, , , , "Reference to the Standard Set Template.  If not specified, the template for the project will be used."))
			m_DbFields.Add(New DBField(TableName, Fields.Standard_Directory_Number.ToString, False, GetType(String), 255, DbFieldDefault.Warning, , , , "The standard directory number to assign to the specified button of the imported standard set for this import record.  The number plan listing related to the standard directory number will be assigned to the specified button on the CALTETIX Station, if there is a number plan listing associated with the standard directory number provided."))
			m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, False, GetType(String), 128, DbFieldDefault.Warning, , , , "The MAC Address to assign to the imported standard set for this import record."))
			m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, False, GetType(Short), , DbFieldDefault.Warning, , , , "An optional button number indicating which button the directory number should be assigned to.  If not provided, a button number of 1 is assumed."))
			m_DbFields.Add(New DBField(TableName, Fields.Is_Primary.ToString, False, GetType(Boolean), , DbFieldDefault.Warning, , , , "Determines if the number is the primary listing for the set.  If not provided, the system will set this value to true for numbers on button 1 and false to other buttons."))
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, Site.GUIDRelationship(Nothing, False), , , "Reference to Site."))
			' The dropdown receives this schema instance (Me), which also implements
			' IClsAccountUserSchema.
			m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, Schema.OrgData.GUIDRelationship("Organization_Name"), , , "The organization related to the imported record.", False, New SetMain.DropdownOrganization(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, SubscriberMain.GUIDRelationship(Nothing), , , "The subscriber related to the imported record."))
			' The dropdown is given the organization, site and customer code column names, and the
			' relationship carries an IsIn filter on the OrganizationGUID column name returned by
			' FnOrganizationGUID.
			m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, BillingCustomerCode.GUIDRelationship(), , , "The customer code reference related to the imported record.", False, New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IsIn, FnOrganizationGUID)))
			m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Warning, BillingAccount.GUIDRelationship(True, Nothing), , , "The account related to the imported record.", , New SetMain.DropdownAccountNumber(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), , DbFieldDefault.Warning, , , , "The date that the customer code or account starts being billed for charges related to the billed assignment."))
			m_DbFields.Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), , DbFieldDefault.Warning, , , , "The date that the customer code or account stops being billed for charges related to the billed assignment."))
			' Location columns are inserted at this point, so they fall between Billing_End_Date
			' and the CALTETIX columns. FnSiteGUID passes the bare name "SiteGUID". These columns
			' have no Fields member, so they can be read only by name through DBFields, not
			' through DBFieldItem.
			Dim ls As New BulkImportBase_Location
			ls.AddDbFields(m_DbFields, TableName, FnSiteGUID)

			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Address_First_Name.ToString, False, GetType(String), 128, DbFieldDefault.Warning, , , , "The first name associated with the address and related user."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Address_Last_Name.ToString, False, GetType(String), 128, DbFieldDefault.Warning, , , , "The last name associated with the address and related user."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_User_Domain_Name.ToString, False, GetType(String), 255, DbFieldDefault.Warning, , , , "The domain-qualified user name of the related user."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Address_Mailbox_Name.ToString, False, GetType(String), 255, DbFieldDefault.Warning, , , , "The mailbox name or email address of the related user."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Port.ToString, False, GetType(Integer), , DbFieldDefault.Warning, , , , "Optional port number, indication which port the station is assigned to relative to the CALTETIX Device.  A value if 1 is assumed if not provided."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Name.ToString, False, GetType(String), 255, DbFieldDefault.Warning, , , , "Optional station name.  If not provided, the name will be set as the MAC Address and Port Number."))
			m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Name.ToString, False, GetType(String), 255, DbFieldDefault.Warning, , , , "Optional device name.  If not provided, the name will be set as the MAC Address."))

			' The project reference is one of the three columns built with True and is the only
			' link below whose constraint uses Cascade for both rules.
			m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.Warning, , , , "Reference to the bulk import project."))
			m_DbFields.Add(New DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, , , , "Optional reference to the import file that includes this record, if this data was imported from a file."))
			m_DbFields.Add(New DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, , , , "Reference to the standard set record that was created, if this record was imported successfully."))
			m_DbFields.Add(New DBField(TableName, Fields.ConfiguredSetGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, , , , "Reference to the configured set record that this import record was created from.  Null if this record was not created from a Configured Set.  All data associated with the configured set will be transferred to the new standard set record."))
			m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Warning, , , , "Reference to the data change record that was created, if this record was imported successfully.  The data change reference can be used by the system to determine if the imported set was also provisioned in the switch."))


			' Returns the same instance just stored in m_DbFields, so DBFields and GetFields hand
			' out one shared collection.
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' The first read builds the collection; later reads return the cached one, so
				' changes made inside GetFields appear only in a newly created schema instance.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The table named TableName must already exist in dsNew. Fn is called without a table
			' prefix, so the constraint is placed on the bare "GUID" column.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.GUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Each link passes two ADO.NET Rule values. The template link uses SetNull and None,
			' so a missing template leaves the row in place with a null reference.
			StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.StandardSetTemplateGUID), Rule.SetNull, Rule.None)
			' With Cascade on both rules, changes to a project, including its removal, carry
			' through to all of its import rows.
			BulkImportProject.RelateToGUID(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
			' Both rules are None for the site link, unlike the SetNull rules used by the billing,
			' organization and subscriber links further down.
			Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.SiteGUID), Rule.None, Rule.None)

			Dim ls As New BulkImportBase_Location
			' Location foreign keys come from the same helper type that added the location columns
			' in GetFields, so those columns must already exist in the table.
			ls.CreateForeignKeyConstraints(dsNew, TableName)

			' The billing, organization, account and subscriber links all use SetNull for both
			' rules, so removing any of those records clears the reference instead of deleting the
			' import row.
			Schema.BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.CustomerCodeGUID), Rule.SetNull, Rule.SetNull)

			Schema.OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.OrganizationGUID), Rule.SetNull, Rule.SetNull)
			Schema.BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.AccountGUID), Rule.SetNull, Rule.SetNull)
			Schema.SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(BulkImportCALTETIX3CPhone.Fields.SubscriberGUID), Rule.SetNull, Rule.SetNull)

		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Passing False explicitly gives the same unprefixed column name as the default,
			' matching the other index calls.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.ImportedRecordGUID, False))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.SystemDataChangeGUID, False))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.SiteGUID, False))


			Dim ls As New BulkImportBase_Location
			' Location indexes are added between the site index and the billing and ownership
			' indexes, following the same placement used for columns and foreign keys.
			ls.CreateIndexes(dsNew, TableName)

			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.CustomerCodeGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.OrganizationGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.AccountGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BulkImportCALTETIX3CPhone.Fields.SubscriberGUID))


		End Sub

		''' <summary>
		''' Default indexer, so schema(Fields.MAC_Address) returns that column's DBField. Reading
		''' DBFields triggers the lazy build, and the lookup uses the enum member name.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the enum name, or "BulkImportCALTETIX3CPhone.SiteGUID" for SiteGUID when
		''' IncludeTableInName is True.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' For example, Fn(Fields.MAC_Address) gives "MAC_Address", and
				' Fn(Fields.MAC_Address, True) gives "BulkImportCALTETIX3CPhone.MAC_Address".
				Dim rVal As String = WhichField.ToString
				If IncludeTableInName Then rVal = TableName & "." & rVal
				Return rVal
			End Get
		End Property


#Region " Data Schema Version History and Localization Stub"
		''' <summary>
		''' Member names are the physical column names, so renaming a member renames a column and
		''' needs a matching GetChanges entry. Column order is set by GetFields, not by the order of
		''' members here.
		''' </summary>
		Public Enum Fields
			''' <summary>
			''' The first caption argument always repeats the member name; a second argument, where
			''' present, gives different display text such as "Customer" for OrganizationGUID.
			''' </summary>
			<LocalizedCaption("GUID", "Unique Identifier")> GUID
			<LocalizedCaption("Import_Status", "Process Status")> Import_Status
			<LocalizedCaption("Import_Process_Notes")> Import_Process_Notes

			<LocalizedCaption("StandardSetTemplateGUID", "Set Template")> StandardSetTemplateGUID
			<LocalizedCaption("Standard_Directory_Number")> Standard_Directory_Number
			<LocalizedCaption("MAC_Address", "MAC Address")> MAC_Address
			<LocalizedCaption("Button_Number")> Button_Number
			<LocalizedCaption("Is_Primary")> Is_Primary
			<LocalizedCaption("SiteGUID", "Site")> SiteGUID
			<LocalizedCaption("OrganizationGUID", "Customer")> OrganizationGUID
			<LocalizedCaption("SubscriberGUID", "Subscriber")> SubscriberGUID
			<LocalizedCaption("CustomerCodeGUID", "Billing Customer Code")> CustomerCodeGUID
			<LocalizedCaption("AccountGUID", "Billing Account")> AccountGUID
			<LocalizedCaption("Billing_Start_Date")> Billing_Start_Date
			<LocalizedCaption("Billing_End_Date")> Billing_End_Date
			' skipping location as it is addded from a class module.

			<LocalizedCaption("CALTETIX_Address_First_Name")> CALTETIX_Address_First_Name
			<LocalizedCaption("CALTETIX_Address_Last_Name")> CALTETIX_Address_Last_Name
			<LocalizedCaption("CALTETIX_User_Domain_Name")> CALTETIX_User_Domain_Name
			<LocalizedCaption("CALTETIX_Address_Mailbox_Name")> CALTETIX_Address_Mailbox_Name
			<LocalizedCaption("CALTETIX_Port")> CALTETIX_Port
			<LocalizedCaption("CALTETIX_Station_Name")> CALTETIX_Station_Name
			<LocalizedCaption("CALTETIX_Device_Name")> CALTETIX_Device_Name

			<LocalizedCaption("BulkImportProjectGUID")> BulkImportProjectGUID
			<LocalizedCaption("BulkImportFileGUID")> BulkImportFileGUID
			<LocalizedCaption("ImportedRecordGUID")> ImportedRecordGUID
			<LocalizedCaption("ConfiguredSetGUID")> ConfiguredSetGUID
			<LocalizedCaption("SystemDataChangeGUID")> SystemDataChangeGUID
		End Enum

#End Region
		''' <summary>
		''' Maps three earlier column names to their current Fields names, each paired with a date,
		''' so existing tables can be carried over to the current columns.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim li As New List(Of Utility.ChangeSchemaItem)
			li.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportFileGUID", Fields.BulkImportFileGUID.ToString, #6/28/2021#))
			li.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportProjectGUID", Fields.BulkImportProjectGUID.ToString, #6/28/2021#))
			li.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetGUID", Fields.ImportedRecordGUID.ToString, #7/1/2021#))

			Return li
		End Function

		''' <summary>
		''' The three custom relationships cover the SystemDataChangeGUID, ImportedRecordGUID and
		''' BulkImportFileGUID columns, which receive no constraint in CreateForeignKeyConstraints
		''' and are recorded only as metadata here.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim oProps As New Meta.DBSchema.MetaSchemaProperties
			' Names the project and file classes as action classes for this table.
			oProps.ActionClass.Add("BulkImportProject")
			oProps.ActionClass.Add("BulkImportFile")
			oProps.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SystemDataChangeGUID), "SystemDataChange"))
			oProps.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.ImportedRecordGUID), "StandardSetDevice"))
			oProps.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BulkImportFileGUID), "BulkImportFile"))

			Return oProps
		End Function

		Public ReadOnly Property Description() As String
			Get
				Return "Tracks each record in an CALTETIX bulk phone import project."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Private explicit implementation, so TableName is the only public member and
		''' IClsAccountUserSchema callers still receive the same name.
		''' </summary>
		Private ReadOnly Property TableName1() As String Implements IClsAccountUserSchema.TableName
			Get
				Return TableName
			End Get
		End Property
		''' <summary>
		''' Like the other Fn-based properties below, this returns the bare column name with no
		''' table prefix, for example "AccountGUID".
		''' </summary>
		Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
			Get
				Return Fn(Fields.AccountGUID)
			End Get
		End Property

		Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
			Get
				Return Fn(Fields.OrganizationGUID)
			End Get
		End Property

		''' <summary>
		''' Also passed to BulkImportBase_Location in GetFields, which ties the location columns to
		''' the "SiteGUID" column.
		''' </summary>
		Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
			Get
				Return Fn(Fields.SiteGUID)
			End Get
		End Property

		Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
			Get
				Return Fn(Fields.SubscriberGUID)
			End Get
		End Property
	End Class

End Namespace
