' Defines the staging table that holds hardware rows waiting for or produced by a bulk import,
' including its columns, relationships, constraints, indexes and the metadata the rest of the
' schema framework reads. Every column name comes from a member of the Fields enum through
' ToString or Fn, so an enum name is the column name. The field collection is built once by
' GetFields and cached in m_DbFields, which DBFields fills on first access.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes work on a DataSet that
' must already hold a table named TableName. The IClsAccountUserSchema members map the account,
' organization, site and subscriber roles onto this table's columns.
Imports Unique.DTO.Table.BulkImportFile
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

	Partial Public Class BulkImportHardware
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsAccountUserSchema, IClsChangedSchema

		''' <summary>
		''' Reports one schema change, which marks SystemDataChangeGUID as a deleted field; that
		''' name appears in neither Fields nor GetFields, so it must not be added back to them.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim Changes As New List(Of Utility.ChangeSchemaItem)

			Changes.Add(Utility.ChangeSchemaItem.DeletedField("SystemDataChangeGUID", #11/16/2021#))

			Return Changes
		End Function

		''' <summary>
		''' Supplies framework metadata: three action classes, plus two GUID relationships for
		''' columns whose DBField definitions carry no relationship argument.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim Props As New MetaSchemaProperties

			Props.ActionClass.Add("Hardware")
			Props.ActionClass.Add("BulkImportProject")
			Props.ActionClass.Add("BulkImportFile")

			' ImportedRecordGUID and BulkImportFileGUID get no constraint in
			' CreateForeignKeyConstraints, so these entries are the only place their links to
			' Hardware and BulkImportFile are declared.
			Props.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.ImportedRecordGUID), "Hardware"))
			Props.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BulkImportFileGUID), "BulkImportFile"))

			Return Props
		End Function

#Region "Database"

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Assigns m_DbFields itself as well as returning it, so each call replaces the cached
		''' collection. The Add order sets the column order, which differs from the enum order.
		''' Arguments are positional with optional gaps, and the third is True only for GUID,
		''' Import_Status, Hardware_Identifier and BulkImportProjectGUID.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
			' Stored as a Byte, so every ImportStatus value the dropdown offers must fall within 0
			' to 255.
			m_DbFields.Add(New DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), , , , , , "Provides information about the import status of the current record.", , New DBField.DropdownManagerClass(GetType(ImportStatus))))
			m_DbFields.Add(New DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , , , , , "Notes related to the import of this record, including failure details, if any."))

			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Identifier.ToString, True, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Purchase_Date.ToString, False, GetType(Date), , , , , , "The date that the hardware was purchased."))
			m_DbFields.Add(New DBField(TableName, Fields.HardwareTypeGUID.ToString, False, GetType(System.Guid), , , HardwareType.GUIDRelationship(), , , "Identifies the type of Hardware."))
			m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(System.Guid), , , Vendor.GUIDRelationship()))
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , , Site.GUIDRelationship(Nothing, False)))
			m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , OrgData.GUIDRelationship("Organization_Name"), , , "The organization related to the imported record.", , New SetMain.DropdownOrganization(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , , SubscriberMain.GUIDRelationship(Nothing), , , "The subscriber related to the imported record."))
			' The dropdown is given the organization, site and customer code column names, and the
			' MatchFieldValues relationship filter is keyed on OrganizationGUID. Renaming either
			' column in Fields changes the strings passed here.
			m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(System.Guid), , , BillingCustomerCode.GUIDRelationship(), , , "The customer code reference related to the imported record.", ,
			                           New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString),
			                           True,
			                           New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.MatchFieldValues, New String() {Fn(Fields.OrganizationGUID)})))
			m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), , , BillingAccount.GUIDRelationship(True, Nothing), , , "The account related to the imported record.", , New SetMain.DropdownAccountNumber(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), , , , , , "The date that the customer code or account starts being billed for charges related to the billed assignment."))
			m_DbFields.Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), , , , , , "The date that the customer code or account stops being billed for charges related to the billed assignment."))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Manufacturer.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Model_Number.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Model_Description.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Name.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Phone.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Email.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Memo.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_1.ToString, False, GetType(Date)))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_2.ToString, False, GetType(Date)))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_3.ToString, False, GetType(Date)))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_1.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_2.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_3.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_4.ToString, False, GetType(String), 150))
			m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_5.ToString, False, GetType(String), 150))

			' The project link is the one reference that is set as required and then tied by a
			' cascading constraint in CreateForeignKeyConstraints.
			m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), , , , , , "Reference to the bulk import project."))
			m_DbFields.Add(New DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(System.Guid), , , , , , "Optional reference to the import file that includes this record, if this data was imported from a file."))
			m_DbFields.Add(New DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(System.Guid), , , , , , "Reference to the record that was created, if this record was imported successfully."))

			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Lazy fill: the first read builds the collection and later reads return the same
				' instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

#End Region

#Region "Table Specific SCHEMA Code"

		''' <summary>
		''' Expects dsNew to already contain this table; the unique constraint on GUID is the only
		''' table constraint added.
		''' </summary>
		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		''' <summary>
		''' With System.Data.Rule, the project relation cascades, so changes to a project carry
		''' through to its staged rows. The site relation uses None for both rules, while the
		''' customer code, organization, account and subscriber relations use SetNull, clearing the
		''' reference instead of removing the row.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
			BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.SetNull, Rule.SetNull)
			OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.SetNull, Rule.SetNull)
			BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Rule.SetNull, Rule.SetNull)
			SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.SetNull, Rule.SetNull)

		End Sub

		''' <summary>
		''' Every index is non-unique, so the same Hardware_Identifier may appear more than once,
		''' even within one project.
		''' </summary>
		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ImportedRecordGUID))

			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BulkImportProjectGUID))
			' A composite index pairing the identifier with its project, separate from the
			' single-column project index above.
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Hardware_Identifier), Fn(Fields.BulkImportProjectGUID))

			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.AccountGUID))
			CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))

		End Sub

		''' <summary>
		''' Default indexer: maps an enum member to its DBField by name, which builds DBFields on
		''' first use.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Returns the bare column name, or one qualified by table, e.g. Fn(Fields.SiteGUID, True)
		''' gives TableName &amp; ".SiteGUID".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields,
		                            Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim FieldName As String

				FieldName = WhichField.ToString

				If IncludeTableInName Then
					FieldName = TableName & "." & FieldName
				End If

				Return FieldName
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Enter table description"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

#End Region

		''' <summary>
		''' A private explicit implementation so the interface's TableName reuses the public
		''' TableName without adding a second public member.
		''' </summary>
		Private ReadOnly Property TableName1 As String Implements IClsAccountUserSchema.TableName
			Get
				Return TableName
			End Get
		End Property

		''' <summary>
		''' Each of these four properties turns an interface role into this table's column name
		''' through Fn.
		''' </summary>
		Public ReadOnly Property FnBillingAccountGUID As String Implements IClsAccountUserSchema.FnBillingAccountGUID
			Get
				Return Fn(Fields.AccountGUID)
			End Get
		End Property

		Public ReadOnly Property FnOrganizationGUID As String Implements IClsAccountUserSchema.FnOrganizationGUID
			Get
				Return Fn(Fields.OrganizationGUID)
			End Get
		End Property

		Public ReadOnly Property FnSiteGUID As String Implements IClsAccountUserSchema.FnSiteGUID
			Get
				Return Fn(Fields.SiteGUID)
			End Get
		End Property

		Public ReadOnly Property FnSubscriberGUID As String Implements IClsAccountUserSchema.FnSubscriberGUID
			Get
				Return Fn(Fields.SubscriberGUID)
			End Get
		End Property


		''' <summary>
		''' Members are the column names used throughout; the order here is not the column order,
		''' which GetFields sets.
		''' </summary>
		Public Enum Fields
		    ImportedRecordGUID
		    BulkImportFileGUID
		    GUID
		    Import_Status
		    Import_Process_Notes
		    Hardware_Identifier
		    Hardware_Purchase_Date
		    HardwareTypeGUID
		    VendorGUID
		    SiteGUID
		    OrganizationGUID
		    SubscriberGUID
		    CustomerCodeGUID
		    AccountGUID
		    Billing_Start_Date
		    Billing_End_Date
		    Hardware_Manufacturer
		    Hardware_Model_Number
		    Hardware_Model_Description
		    Hardware_User_Name
		    Hardware_User_Phone
		    Hardware_User_Email
		    Hardware_Memo
		    Hardware_Date_1
		    Hardware_Date_2
		    Hardware_Date_3
		    Hardware_Misc_1
		    Hardware_Misc_2
		    Hardware_Misc_3
		    Hardware_Misc_4
		    Hardware_Misc_5
		    BulkImportProjectGUID
		End Enum
	End Class

End Namespace
