' Defines the schema of the BillingPeriodImportedCalls table, which holds billed call charges
' imported from vendor invoices. The Fields enum is the single source of column names: GetFields
' turns each member into a DBField via ToString, and Fn turns a member into a plain or
' table-qualified name for the relationship, index and constraint routines. DBFields builds the
' column collection on first use and caches it in m_DbFields; the default DBFieldItem property
' reads through that cache. GetMetaProperties declares lookup relationships, while
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes act on a DataSet that must
' already contain this table. GetChanges lists earlier column names and the current enum names
' they were renamed to.
Imports Unique.DTO
Imports Unique.Remedy
Imports Unique.Utilities

Namespace Schema
	''' <summary>
	''' Implements three schema interfaces: the data definition (columns, meta relationships, name),
	''' the database schema (indexes and constraints) and the changed schema (renames).
	''' </summary>
	Public Class BillingPeriodImportedCalls
		Implements Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema
		Implements IClsChangedSchema
		''' <summary>
		''' Holds no state; the column collection is built lazily on first access to DBFields, not
		''' here.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Builds a new properties object on every call, so callers never share the lists. Each
		''' relationship pairs a column in this table with a column in a target table named by
		''' string or constant. The two run columns are related in CreateForeignKeyConstraints
		''' instead. FundedProgramGUID, FundedAccountAssocGUID and the three exchange-rate GUID
		''' columns get no relationship in either place.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim oProp As New Meta.DBSchema.MetaSchemaProperties
			oProp.ActionClass.Add("BillingAccount")
			oProp.ActionClass.Add("VendorInvoice")

			' Extension is joined by text to BilledAssignment's Item_Number_or_Name, not by GUID,
			' so matches depend on the stored extension string equalling the item name.
			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.Extension), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.VendorInvoiceGUID),
				"BillingPeriodInvoice", BillingPeriodInvoice.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.TypeOfServiceGUID),
				"TypeOfService", TypeOfService.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.VendorGUID),
				"Vendor", Vendor.Fields.GUID.ToString))

			' Self-reference: OriginalCallRecordGUID points back at GUID in this same table, so a
			' rebilled row can be linked to the row it was copied from.
			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.OriginalCallRecordGUID),
				Me.TableName, fn(Fields.GUID)))

			' Uses the BillingAccount.TblName constant for the target table, where the other
			' relationships spell the table name as a literal.
			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.BillingAccountGUID),
				BillingAccount.TblName, BillingAccount.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.OrganizationGUID),
				"OrgData", OrgData.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.SiteGUID),
				"Site", Site.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.SubscriberGUID),
				"SubscriberMain", SubscriberMain.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.VendorImportFileGUID),
				"BillingPeriodInvoiceImportFile", BillingPeriodInvoiceImportFile.Fields.GUID.ToString))

			oProp.CustomRelationshipList.Add(
				Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, fn(Fields.CustomerCodeGUID), "BillingCustomerCode", BillingCustomerCode.Fields.GUID.ToString))

			Return oProp
		End Function

		''' <summary>
		''' Returns the TblName constant; this property is the interface's TableOrViewName, and
		''' every DBField, relationship and index in the class is keyed on it.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return Me.TblName
			End Get
		End Property

		''' <summary>
		''' Assigns the new collection to m_DbFields as a side effect and also returns it, so a
		''' direct call replaces any cached collection. Column names come from Fields.ToString, so
		''' renaming an enum member renames the column and needs a matching GetChanges entry. Every
		''' enum member has one Add here, in enum order.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			m_DbFields = New Utilities.DBFieldCollection()

			' The key column is given DBFieldDefault.None, so no default is supplied and each row
			' needs its own GUID; CreateTableConstraints makes it unique.
			m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DBFieldDefault.None))

			m_DbFields.Add(New DBField(Me.TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid),
				p_fieldDescription:="Reference to the billing period that this call was billed in."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Date_and_Time.ToString, True, GetType(Date),
				p_fieldDescription:="The date and time that the call was made."))

			' Length 40, the same as Commercial_Number and Called_Number; this column is also the
			' leading key of the index built in CreateIndexes.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Extension.ToString, True, GetType(String), 40,
				p_fieldDescription:="The extension billed for this call."))

			' Stored as a Byte with a zero default; the dropdown maps the byte to members of the
			' BilledAssignment ItemType enum.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Type.ToString, False, GetType(Byte), p_fieldDefaultValue:=DBFieldDefault.Zero, p_fieldDescription:="The type of item that is responsible for the imported charge.") With {
				.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignment.ItemType))})

			m_DbFields.Add(New DBField(Me.TableName, Fields.Commercial_Number.ToString, False, GetType(String), 40,
				p_fieldDescription:="The commercial number related to the extension billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Called_Number.ToString, False, GetType(String), 40,
				p_fieldDescription:="The number that called or was called by the extension."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Auth_Code.ToString, False, GetType(String), 255,
				p_fieldDescription:="The Auth Code that was used when this call was made."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Type.ToString, False, GetType(String), 255,
				p_fieldDescription:="The call type associated with this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Country.ToString, False, GetType(String), 255,
				p_fieldDescription:="The country related to this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.State.ToString, False, GetType(String), 255,
				p_fieldDescription:="The state related to this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.City.ToString, False, GetType(String), 255,
				p_fieldDescription:="The city related to this call."))

			' Long rather than Integer, so a duration can exceed Integer's range of seconds.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Duration_In_Seconds.ToString, False, GetType(Long),
				p_fieldDescription:="The call duration in seconds."))

			' Double, unlike the money and unit columns that follow, which are Decimal.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Data_Usage_In_KB.ToString, False, GetType(Double),
				p_fieldDescription:="The data usage for the call, rounded to KB (kilobytes)"))
			m_DbFields.Add(New DBField(Me.TableName, Fields.UsageUnits.ToString, False, GetType(Decimal),
				p_fieldDescription:="The units of usage billed for the call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Cost.ToString, True, GetType(Decimal),
				p_fieldDescription:="The local currency cost of this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Foreign_Currency_Cost.ToString, False, GetType(Decimal),
				p_fieldDescription:="The foreign currency cost of this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Tariff.ToString, False, GetType(String), 255,
				p_fieldDescription:="The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))

			' Byte holding a BilledAssignmentAccounts ChargeType enum value, shown through a
			' dropdown; its default is the same DBFieldDefault member that Is_Mission_Funded uses.
			m_DbFields.Add(New DBField(Me.TableName, Fields.ChargeType.ToString, True, GetType(Byte), p_fieldDescription:="Charge Type for billed charges", p_fieldDefaultValue:=DBFieldDefault.NullableOrEmpryGuidOrEmptyorZeroOrFalse) With {
				.DropdownManager = New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType))})

			m_DbFields.Add(New DBField(Me.TableName, Fields.Site.ToString, False, GetType(String), 255,
				p_fieldDescription:="The name of the site at the time of billing."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Account_Number.ToString, False, GetType(String), 255,
				p_fieldDescription:="The account number billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Customer_Code.ToString, False, GetType(String), 255,
				p_fieldDescription:="The customer code billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Funded_Program.ToString, False, GetType(String), 255,
				p_fieldDescription:="The funded program that the funds came from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Organization_Name.ToString, False, GetType(String), 255,
				p_fieldDescription:="The name of the organization billed for this call."))

			' Unlike the other text columns, no length argument is passed, so the DBField
			' constructor's own length default applies to the organization path.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Organization_Path.ToString, False, GetType(String),
				p_fieldDescription:="The full organization path billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Subscriber_Name.ToString, False, GetType(String), 255,
				p_fieldDescription:="The name of the subscriber billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Name.ToString, True, GetType(String), 255,
				p_fieldDescription:="The name of the vendor that billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Invoice_Number.ToString, True, GetType(String), 255,
				p_fieldDescription:="The Invoice Number that this call was billed from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Invoice_Date.ToString, True, GetType(Date),
				p_fieldDescription:="The date of the Invoice that this call charge was billed from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Customer_Number.ToString, False, GetType(String), 255,
				p_fieldDescription:="The Customer Number that the call was billed to."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Exchange_Rate_Type.ToString, False, GetType(String), 255,
				p_fieldDescription:="The type of the exchange rate used for billing."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Currency.ToString, False, GetType(String), 255,
				p_fieldDescription:="The name of the currency exchange rate used for billing."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Exchange_Rate.ToString, False, GetType(Decimal),
				p_fieldDescription:="The exchange rate used for billing."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Mission_Funded.ToString, True, GetType(Boolean),
				p_fieldDescription:="Determines if the cost is mission funded or not.", p_fieldDefaultValue:=DBFieldDefault.NullableOrEmpryGuidOrEmptyorZeroOrFalse))

			m_DbFields.Add(New DBField(Me.TableName, Fields.Type_of_Service_ID.ToString, False, GetType(String), 255,
				p_fieldDescription:="The type of service ID for this call."))

			' Sets its dropdown through the p_dropdownClass argument with the generic
			' EnumDropdownManagerClass, rather than the DropdownManager property initializer used
			' for Item_Type and ChargeType.
			m_DbFields.Add(New DBField(Me.TableName, Fields.BillingActionType.ToString, True, GetType(Byte),
				p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of DTO.Table.BillingPeriodAggregate.BillingActionType),
				p_fieldDescription:="The billing action for this call record.  Defined by the BillingActionType in the BillingPeriodAggregate table."))

			' The GUID block that starts here holds references captured at billing time; the meta
			' relationships in GetMetaProperties cover only some of them.
			m_DbFields.Add(New DBField(Me.TableName, Fields.VendorInvoiceGUID.ToString, True, GetType(Guid),
				p_fieldDescription:="A historical reference to the invoice that this call was imported from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the original type of service for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.VendorGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the vendor that billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.OriginalCallRecordGUID.ToString, True, GetType(Guid),
				p_fieldDescription:="The GUID of the original call record.  If the call is ever rebilled, this could be determined through this field because the GUID will match the rebilled records."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.BillingAccountGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the original account billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the original organization billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the site billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the subscriber billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.VendorImportFileGUID.ToString, True, GetType(Guid),
				p_fieldDescription:="A historical reference to the vendor invoice file that this call was imported from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the customer code billed for this call."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.FundedProgramGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the funded program where the funding for this call came from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the funded program associated account where the funding for this call came from."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the Currency Exchange Rate that was used to convert from the foreign cost."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.ExchangeRateTypeGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the related exhange rate type.  The related record may not exist anymore."))

			m_DbFields.Add(New DBField(Me.TableName, Fields.CurrencyExchangeRateMainGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="A historical reference to the currency exhange rate.  The related record may not exist anymore."))

			' Together with BillingRunGUID, this column is related to BillingPeriodRun in
			' CreateForeignKeyConstraints and is an included column of the Extension index.
			m_DbFields.Add(New DBField(Me.TableName, Fields.RebilledBillingRunGUID.ToString, False, GetType(Guid),
				p_fieldDescription:="If a call was billed to the wrong account and later rebilled, then this is a reference to the billing period that this call was rebilled in."))

			' Ten identical vendor-defined text slots of length 255; their enum members are
			' numbered 1 to 10 in the same order.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_1.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_2.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_3.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_4.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_5.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_6.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_7.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_8.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_9.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Call_Miscellaneous_10.ToString, False, GetType(String), 255,
				p_fieldDescription:="Extra information related to the call record."))
			' Integer column, added last in both this method and the enum.
			m_DbFields.Add(New DBField(Me.TableName, Fields.Transaction_Number.ToString, False, GetType(Integer),
				p_fieldDescription:="Transaction number as charges are set to rebill, needed to correctly identify charge to move."))

			Return m_DbFields
		End Function

		''' <summary>
		''' Column cache; it stays Nothing until DBFields is first read or GetFields is called, and
		''' GetFields overwrites it on every call.
		''' </summary>
		Private m_DbFields As Utilities.DBFieldCollection

		''' <summary>
		''' Builds the columns only when the cache is Nothing, so repeated reads return the same
		''' collection instance.
		''' </summary>
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Create the table constraints on the dataset, specifying the table to the routine.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The DataSet passed in must already contain a table named TblName;
			' DataTableCollection returns Nothing for a missing name.
			Dim buildIndexArgs = New Utilities.ADOMod.BuildIndexArgs With {
				.Table = dsNew.Tables(Me.TableName),
				.ClusterOption = Utilities.ADOMod.ClusterType.NonClustered}
			' Column order matters: rows are grouped first by billing run and then ordered by call
			' time within each run.
			buildIndexArgs.SetFieldsToIndex(Fn(Fields.BillingRunGUID), Fn(Fields.Call_Date_and_Time))
			' Places this index in the "Billing" file group; the index built in CreateIndexes sets
			' no file group.
			buildIndexArgs.FileGroup = "Billing"
			Utilities.ADOMod.CreateIndexNonUnique(buildIndexArgs)

			' Enforces one row per GUID; the self-referencing OriginalCallRecordGUID relationship
			' points at this column.
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
		End Sub

		''' <summary>
		''' Both the original run and the rebill run point at BillingPeriodRun's GUID; both rules
		''' are Rule.None, so changes to a run row take no action on these rows.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Call BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BillingRunGUID), Rule.None, Rule.None)
			Call BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.RebilledBillingRunGUID), Rule.None, Rule.None)
		End Sub

		''' <summary>
		''' Create the indexes for this table, as needed.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Leaves ClusterOption unset, unlike the index in CreateTableConstraints, so whatever
			' default BuildIndexArgs has applies.
			Dim buildIndexArgs = New Utilities.ADOMod.BuildIndexArgs With {
				.Table = dsNew.Tables(Me.TableName)}
			buildIndexArgs.SetFieldsToIndex(Fn(Fields.Extension))
			' These four GUIDs are carried in the index as additional include columns alongside
			' the Extension key, not as key columns.
			buildIndexArgs.SetAdditionalIncludeFieldsInIndex(Fn(Fields.RebilledBillingRunGUID), Fn(Fields.BillingAccountGUID),
															 Fn(Fields.OrganizationGUID), Fn(Fields.SiteGUID))
			Utilities.ADOMod.CreateIndexNonUnique(buildIndexArgs)
		End Sub

		''' <summary>
		''' Each entry pairs an old column name with its current name taken from the enum. Renaming
		''' one of these enum members later changes the target of the entry as well, so the old
		''' names here must stay as plain strings.
		''' </summary>
		Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim oList As New List(Of Utility.ChangeSchemaItem)
			oList.Add(Utility.ChangeSchemaItem.RenamedField("Call_Date", Fields.Call_Date_and_Time.ToString, New Date(2016, 11, 2)))
			oList.Add(Utility.ChangeSchemaItem.RenamedField("Call_Duration", Fields.Duration_In_Seconds.ToString, New Date(2016, 11, 2)))
			oList.Add(Utility.ChangeSchemaItem.RenamedField("BillingPeriodGUID", Fields.BillingRunGUID.ToString, New Date(2016, 11, 2)))
			oList.Add(Utility.ChangeSchemaItem.RenamedField("RebilledBillingPeriodGUID", Fields.RebilledBillingRunGUID.ToString, New Date(2016, 11, 2)))
			Return oList
		End Function

		''' <summary>
		''' Default indexer: instance(Fields.Cost) returns the Cost DBField. It goes through
		''' DBFields, so the first use triggers the lazy build, and it looks the column up by the
		''' member's string name.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Example: Fn(Fields.Cost) gives "Cost", and Fn(Fields.Cost, True) gives
		''' "BillingPeriodImportedCalls.Cost". GetMetaProperties calls it as fn; Visual Basic names
		''' are case-insensitive, so that is the same property.
		''' </summary>
		Public ReadOnly Property Fn(WhichField As BillingPeriodImportedCalls.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim sName As String = WhichField.ToString
				If IncludeTableInName Then sName = Me.TableName & "." & sName
				Return sName
			End Get
		End Property
		''' <summary>
		''' Member names are the column names, through ToString. Renaming a member renames the
		''' column, and adding one needs a matching Add in GetFields or DBFieldItem will find no
		''' column for it.
		''' </summary>
		Public Enum Fields
			GUID
			''' <summary>
			''' Reference to the Billing Period this information came from.
			''' </summary>
			BillingRunGUID
			''' <summary>
			''' Date the call was made
			''' </summary>
			Call_Date_and_Time
			''' <summary>
			''' Extension called
			''' </summary>
			Extension
			''' <summary>
			''' Type of item that was billed to
			''' </summary>
			Item_Type
			''' <summary>
			''' Commercial Number extension
			''' </summary>
			Commercial_Number
			''' <summary>
			''' Called number
			''' </summary>
			Called_Number
			''' <summary>
			''' Auth Code
			''' </summary>
			Auth_Code
			''' <summary>
			''' Call type
			''' </summary>
			Call_Type
			''' <summary>
			''' Country
			''' </summary>
			Country
			''' <summary>
			''' State
			''' </summary>
			State
			''' <summary>
			''' City
			''' </summary>
			City
			''' <summary>
			''' Duration of the call in seconds
			''' </summary>
			Duration_In_Seconds
			''' <summary>
			''' Data usage for an imported call record
			''' </summary>
			Data_Usage_In_KB
			' The units of usage of the call, which 018 VendorInvoice lists.
			UsageUnits
			''' <summary>
			''' Cost in local currency
			''' </summary>
			Cost
			''' <summary>
			''' Cost in foreign currency
			''' </summary>
			Foreign_Currency_Cost
			''' <summary>
			''' Tariff
			''' </summary>
			Tariff
			''' <summary>
			''' Charge type
			''' </summary>
			ChargeType
			''' <summary>
			''' Site
			''' </summary>
			Site
			''' <summary>
			''' Account Number
			''' </summary>
			Account_Number
			''' <summary>
			''' Customer Code
			''' </summary>
			Customer_Code
			''' <summary>
			''' Funded Program
			''' </summary>
			Funded_Program
			''' <summary>
			''' Organization Name
			''' </summary>
			Organization_Name
			''' <summary>
			''' Organization Path
			''' </summary>
			Organization_Path
			''' <summary>
			''' Subscriber name 
			''' </summary>
			Subscriber_Name
			''' <summary>
			''' Vendor Name
			''' </summary>
			Vendor_Name
			''' <summary>
			''' Invoice number
			''' </summary>
			Invoice_Number
			''' <summary>
			''' Invoice Date
			''' </summary>
			Invoice_Date
			''' <summary>
			''' Customer Number
			''' </summary>
			Customer_Number
			''' <summary>
			''' Exchange-rate text, rate and funding flag as captured when the call was billed;
			''' their GUID references come later in the enum.
			''' </summary>
			Exchange_Rate_Type
			Billing_Currency
			Exchange_Rate
			Is_Mission_Funded
			Type_of_Service_ID
			''' <summary>
			''' Byte values of the BillingPeriodAggregate BillingActionType enum, per the dropdown
			''' in GetFields.
			''' </summary>
			BillingActionType
			''' <summary>
			''' The GUID of the vendor invoice import
			''' </summary>
			VendorInvoiceGUID
			''' <summary>
			''' Historical references; GetMetaProperties relates the type of service, vendor,
			''' original record, account, organization, site and subscriber GUIDs to their target
			''' tables.
			''' </summary>
			TypeOfServiceGUID
			VendorGUID
			OriginalCallRecordGUID
			BillingAccountGUID
			OrganizationGUID
			SiteGUID
			SubscriberGUID
			''' <summary>
			''' The GUID of the vendor invoice file
			''' </summary>
			VendorImportFileGUID
			''' <summary>
			''' CustomerCodeGUID is related to BillingCustomerCode; the funded-program and
			''' exchange-rate GUIDs after it carry no relationship in this class.
			''' </summary>
			CustomerCodeGUID
			FundedProgramGUID
			FundedAccountAssocGUID
			CurrencyExchangeRateDetailGUID
			ExchangeRateTypeGUID
			CurrencyExchangeRateMainGUID
			''' <summary>
			''' Second reference to BillingPeriodRun, filled when a call is rebilled; indexed as an
			''' included column.
			''' </summary>
			RebilledBillingRunGUID
			''' <summary>
			''' Ten generic vendor text slots, all string columns of length 255.
			''' </summary>
			Vendor_Call_Miscellaneous_1
			Vendor_Call_Miscellaneous_2
			Vendor_Call_Miscellaneous_3
			Vendor_Call_Miscellaneous_4
			Vendor_Call_Miscellaneous_5
			Vendor_Call_Miscellaneous_6
			Vendor_Call_Miscellaneous_7
			Vendor_Call_Miscellaneous_8
			Vendor_Call_Miscellaneous_9
			Vendor_Call_Miscellaneous_10
			''' <summary>
			''' Integer transaction number, the last column added in GetFields.
			''' </summary>
			Transaction_Number
		End Enum
		''' <summary>
		''' Constant table name shared by TableName, Fn's qualified form and every DBField built
		''' here; other schema classes can reference it the way this class references
		''' BillingAccount.TblName.
		''' </summary>
		Public Const TblName As String = "BillingPeriodImportedCalls"
		''' <summary>
		''' Fixed descriptive text; like VisibleToUser, it is not tied to any of the implemented
		''' interfaces by an Implements clause.
		''' </summary>
		Public ReadOnly Property Description As String
			Get
				Return "Manage calls that have already been billed and released or calls that have been rebilled because they were billed incorrectly."
			End Get
		End Property

		''' <summary>
		''' Always True; the class has no condition that hides this table.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
