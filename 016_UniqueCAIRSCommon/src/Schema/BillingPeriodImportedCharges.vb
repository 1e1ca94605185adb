' Describes the database table that holds imported charges once they are billed: its columns,
' metadata relationships, the history of renamed and deleted columns, and its keys, foreign keys
' and indexes. DBFields builds the column collection once through GetFields and keeps it in
' m_DbFields; the default indexer and other callers read columns from that cached collection. Fn
' turns a Fields enum value into a column name, optionally qualified with the table name, and
' every relationship, constraint and index here names its columns through it. The constraint and
' index methods expect the DataSet passed in to already hold a table named TableName. The shared
' RelateToGUID and GUIDRelationship helpers let other schema classes point at this table's GUID
' column.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class BillingPeriodImportedCharges
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call. It lists two action classes and one
        ''' custom relationship per reference column, each mapping a column of this table to a
        ''' column of another table, named mostly by string literal. The only foreign keys this
        ''' class creates itself are the two in CreateForeignKeyConstraints, so these entries add
        ''' nothing at the database level through this code.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties()
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("VendorInvoice")
            ' Links by the item number or name text rather than by a GUID, matching the same-named
            ' column in BilledAssignment.
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString()))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID), "BillingPeriodInvoice", BillingPeriodInvoice.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.TypeOfServiceGUID), "TypeOfService", TypeOfService.Fields.GUID.ToString()))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.VendorGUID), "Vendor", Vendor.Fields.GUID.ToString()))
            ' Self-reference: OriginalCallChargeGUID points back to this table's own GUID column,
            ' so a rebilled row can be traced to the row it came from.
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID), TableName, Me.Fn(BillingPeriodImportedCharges.Fields.GUID)))
            ' Uses the BillingAccount.TblName constant, while the other entries give the target
            ' table as a literal string; those literals will not follow a rename of the target
            ' table.
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.BillingAccountGUID), BillingAccount.TblName, BillingAccount.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.OrganizationGUID), "OrgData", OrgData.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.SiteGUID), "Site", Site.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.SubscriberGUID), "SubscriberMain", SubscriberMain.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.VendorImportFileGUID), "BillingPeriodInvoiceImportFile", BillingPeriodInvoiceImportFile.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.CustomerCodeGUID), "BillingCustomerCode", BillingCustomerCode.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.BillingFundedProgramGUID), "BillingFundedProgram", BillingFundedProgram.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.CurrencyExchangeRateDetailGUID), "CurrencyExchangeRateDetail", CurrencyExchangeRateDetail.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.CurrencyExchangeRateMainGUID), "CurrencyExchangeRateMain", CurrencyExchangeRateMain.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.ExchangeRateTypeGUID), "CurrencyExchangeRateType", CurrencyExchangeRateType.Fields.GUID.ToString))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Me.Fn(BillingPeriodImportedCharges.Fields.FundedAccountAssocGUID), "BillingFundedProgramAccountAssoc", BillingFundedProgramAccountAssoc.Fields.GUID.ToString))
            Return props
        End Function

        ''' <summary>
        ''' Returns the deleted and renamed columns, each with a DateTime. New names come from the
        ''' Fields enum through ToString, so they follow the enum. Old names are literals and must
        ''' stay exactly as they were in existing databases, or the rename cannot be matched.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)
            ' A deleted column has no replacement name; nothing in GetFields refers to it.
            changes.Add(Utility.ChangeSchemaItem.DeletedField("OriginalCallRecordGUID", New DateTime(2014, 7, 30)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("BillingPeriodGUID", Fields.BillingRunGUID.ToString, New DateTime(2016, 11, 2)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("RebilledBillingPeriodGUID", Fields.RebilledBillingRunGUID.ToString, New DateTime(2016, 11, 2)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Directory_Number", Fields.Item_Number_or_Name.ToString, New DateTime(2017, 9, 29)))
            ' The ten miscellaneous columns are renamed one for one, and each new name must match
            ' a Vendor_Charge_Miscellaneous column added at the end of GetFields.
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_1", Fields.Vendor_Charge_Miscellaneous_1.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_2", Fields.Vendor_Charge_Miscellaneous_2.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_3", Fields.Vendor_Charge_Miscellaneous_3.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_4", Fields.Vendor_Charge_Miscellaneous_4.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_5", Fields.Vendor_Charge_Miscellaneous_5.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_6", Fields.Vendor_Charge_Miscellaneous_6.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_7", Fields.Vendor_Charge_Miscellaneous_7.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_8", Fields.Vendor_Charge_Miscellaneous_8.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_9", Fields.Vendor_Charge_Miscellaneous_9.ToString, New DateTime(2018, 4, 5)))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_10", Fields.Vendor_Charge_Miscellaneous_10.ToString, New DateTime(2018, 4, 5)))
            Return changes
        End Function

        ''' <summary>
        ''' Returns the shared TblName, so instance code and the shared helpers, which create a
        ''' throwaway instance, resolve to the same table name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Creates a new collection, stores it in m_DbFields and returns that same instance. Every
        ''' column name is produced with Fields.ToString, which keeps the collection's keys equal to
        ''' the enum names the default indexer and Fn rely on. String columns give a maximum length,
        ''' while non-string columns pass 0. The trailing text argument is each column's
        ''' description.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            ' The GUID column fills itself through DbFieldDefault.NewGUID. CreateTableConstraints
            ' makes it unique, and RelateToGUID and GUIDRelationship target it.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
            ' First column of the clustered index and the column related to BillingPeriodRun in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.BillingRunGUID.ToString, True, GetType(Guid), 0, , , ,
                        , "Reference to the billing period that this call was billed in."))
            ' Capped at 100 characters. This text value is the second clustered-index column, the
            ' key of the DirNum_Include index and the link to BilledAssignment.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Item_Number_or_Name.ToString, True, GetType(String), 100, , , ,
                         , "The number that is responsible for the imported charge.  This information must be provided to connect accounting information to this record for billing purposes."))
            ' Stored as a Byte that defaults to DbFieldDefault.One. The dropdown takes its choices
            ' from the BilledAssignment ItemType enum, so stored values must stay within that
            ' enum.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Item_Type.ToString, False, GetType(Byte), 0, DbFieldDefault.One, , , ,
                         "The type of item that is responsible for the imported charge.") With {
                    .DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignment.ItemType))
                })
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Commercial_Number.ToString, False, GetType(String), 40, , , ,
                        , "If there is a related commercial number for the directory number, then this is that number."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Call_Type.ToString, False, GetType(String), 100, , , ,
                        , "The call type associated with this call."))
            ' Cost holds the local currency amount, while the optional Foreign_Currency_Cost holds
            ' the amount in another currency; the exchange rate columns further down record the
            ' conversion between them.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Cost.ToString, True, GetType(Decimal), 0, , , ,
                        , "The local currency cost of this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Foreign_Currency_Cost.ToString, False, GetType(Decimal), 0, , , ,
                        , "The foreign currency cost of this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Tariff.ToString, False, GetType(String), 255, , , ,
                        , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Charge_Date_and_Time.ToString, False, GetType(DateTime), 0, , , ,
                        , "Provides the Date and Time of the Charge selected."))
            ' Byte defaulting to zero, with dropdown choices from the BilledAssignmentAccounts
            ' ChargeType enum.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.ChargeType.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, , ,
                        , "Charge Type for billed charges") With {
                    .DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))
                })
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Site.ToString, False, GetType(String), 250, , , ,
                        , "The name of the site at the time of billing."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Account_Number.ToString, False, GetType(String), 250, , , ,
                        , "The account number billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Customer_Code.ToString, False, GetType(String), 250, , , ,
                        , "The customer code billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Funded_Program.ToString, False, GetType(String), 255, , , ,
                        , "The funded program that the funds came from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Organization_Name.ToString, False, GetType(String), 250, , , ,
                        , "The name of the organization billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Organization_Path.ToString, False, GetType(String), 0, , , ,
                        , "The full organization path billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Subscriber_Name.ToString, False, GetType(String), 250, , , ,
                        , "The name of the subscriber billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Name.ToString, True, GetType(String), 250, , , ,
                        , "The name of the vendor that billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Invoice_Number.ToString, True, GetType(String), 250, , , ,
                                   , "The Invoice Number that this call was billed from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Invoice_Date.ToString, True, GetType(DateTime), 0, , , ,
                         , "The date of the Invoice that this imported charge was billed from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Customer_Number.ToString, False, GetType(String), 250, , , ,
                         , "The Customer Number that the call was billed to."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Exchange_Rate_Type.ToString, False, GetType(String), 255, , , ,
                        , "The type of the exchange rate used for billing."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Billing_Currency.ToString, False, GetType(String), 255, , , ,
                        , "The name of the currency exchange rate used for billing."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Exchange_Rate.ToString, False, GetType(Decimal), 0, , , ,
                        , "The exchange rate used for billing."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Order_Number.ToString, False, GetType(String), 45, , , ,
                        , "The order number billed for this charge."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Equipment_Name.ToString, False, GetType(String), 60, , , ,
                        , "The equipment name related to this charge."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Equipment_Name.ToString, False, GetType(String), 200, , , ,
                        , "The vendor equipment name related to this charge."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Quantity.ToString, False, GetType(Decimal), 0, , , ,
                        , "The quantity of items related to this charge."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.UsageUnits.ToString, False, GetType(Decimal), 0, , , ,
                        , "The units of usage billed for this charge."))
            ' Boolean given DbFieldDefault.Zero, so a row inserted without a value starts as not
            ' mission funded.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Is_Mission_Funded.ToString, True, GetType(Boolean), 0, DbFieldDefault.Zero, , ,
                        , "Determines if the cost is mission funded or not."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Type_of_Service_ID.ToString, False, GetType(String), 50, , , ,
                        , "The type of service ID for this call."))

            'Guid Cross Reference fields
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.VendorInvoiceGUID.ToString, True, GetType(Guid), 0, , , ,
                         , "A historical reference to the invoice that this call was imported from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.TypeOfServiceGUID.ToString, False, GetType(Guid), 0, , , ,
                         , "A historical reference to the original type of service for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.VendorGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the vendor that billed for this call."))
            ' Rebilled copies keep the GUID of the original row here, which is why
            ' GetMetaProperties relates this column to this table's own GUID.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID.ToString, True, GetType(Guid), 0, , , ,
                           , "The GUID of the original call record.  If the call is ever rebilled, this could be determined through this field because the GUID will match the rebilled records."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.BillingAccountGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the original account billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.FundedAccountAssocGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the funded program associated account where the funding for this call came from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.OrganizationGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the original organization billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.SiteGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the site billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.SubscriberGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "A historical reference to the subscriber billed for this call."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.VendorImportFileGUID.ToString, True, GetType(Guid), 0, , , ,
                        , "A historical reference to the vendor invoice file that this call was imported from."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.CustomerCodeGUID.ToString, False, GetType(Guid), 0, , , ,
                         , "A historical reference to the customer code billed for this call."))
            ' Empty unless the charge was rebilled. When set, it refers to a BillingPeriodRun row
            ' through the second foreign key in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.RebilledBillingRunGUID.ToString, False, GetType(Guid), 0, , , ,
                       , "If a call was billed to the wrong account and later rebilled, then this is a reference to the billing period that this call was rebilled in."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.BillingFundedProgramGUID.ToString, False, GetType(Guid), 0, , , ,
                        , "Identifies the funded program."))

            ' This column and the two after it describe the currency conversion and appear as
            ' relationships in GetMetaProperties.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(Guid), 0, , , ,
                          , "If the cost is a foreign currency, this is the foreign currency conversion that was used."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.ExchangeRateTypeGUID.ToString, False, GetType(Guid), 0, , , ,
                          , "A historical reference to the related exhange rate type.  The related record may not exist anymore."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.CurrencyExchangeRateMainGUID.ToString, False, GetType(Guid), 0, , , ,
                          , "A historical reference to the currency exhange rate.  The related record may not exist anymore."))
            ' Uses a constructor overload that takes the dropdown manager as an argument instead
            ' of the With initializer used above. No default is supplied, so callers must set a
            ' BillingActionType value from the BillingPeriodAggregate enum.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.BillingActionType.ToString, True, GetType(Byte), 0, , , ,
               , "The billing action for this call record.  Defined by the BillingActionType in the BillingPeriodAggregate table.", False,
               New DBField.EnumDropdownManagerClass(Of DTO.Table.BillingPeriodAggregate.BillingActionType)()))

            ' The ten miscellaneous text columns share a length of 255. Their names are the rename
            ' targets in GetChanges.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10.ToString, False, GetType(String), 255, , , ,
                        , "Extra information related to the charge record."))

            ' Integer defaulting to zero. It is used to tell apart rows that are set to rebill, so
            ' the right charge is moved.
            m_DbFields.Add(New DBField(TableName, BillingPeriodImportedCharges.Fields.Transaction_Number.ToString, False, GetType(Integer), 0, DbFieldDefault.Zero, , ,
                     , "Transaction number as charges are set to rebill, needed to correctly identify charge to move."))
            ' The collection returned is the instance now held in m_DbFields, so DBFields and this
            ' return value refer to the same object.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first access builds the collection through GetFields; later accesses return the
        ''' cached m_DbFields. Calling GetFields directly would replace the cache with a new
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up the table by TableName in dsNew, so the table must already have been added to
        ''' the DataSet.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Primary Key
            Dim indexArgs As New BuildIndexArgs()
            indexArgs.Table = dsNew.Tables(TableName)
            ' The clustered index is created through CreateIndexNonUnique, so several rows may
            ' share a billing run and item number. Each row is told apart only by the unique GUID
            ' constraint below.
            indexArgs.ClusterOption = ClusterType.Clustered
            indexArgs.SetFieldsToIndex({Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID),
                                        Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name)})
            ' Places the clustered index in the "Billing" file group.
            indexArgs.FileGroup = "Billing"
            CreateIndexNonUnique(indexArgs)

            'Alternate Key
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(BillingPeriodImportedCharges.Fields.GUID)})

        End Sub
        ''' <summary>
        ''' Both the billed-run and the rebilled-run columns point at BillingPeriodRun's GUID.
        ''' Rule.None for delete and update means changes to a run are not cascaded to these
        ''' charges.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID), Rule.None, Rule.None)
            BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(BillingPeriodImportedCharges.Fields.RebilledBillingRunGUID), Rule.None, Rule.None)
        End Sub
        ''' <summary>
        ''' Adds a non-unique index on Item_Number_or_Name that also includes four reference
        ''' columns. A lookup by item number can then read the rebilled run, account, organization
        ''' and site without going back to the table rows.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Dim indexArgs As New BuildIndexArgs()
            indexArgs.Table = dsNew.Tables(TableName)
            indexArgs.SetFieldsToIndex({Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name)})
            indexArgs.SetAdditionalIncludeFieldsInIndex({
                                                        Fn(BillingPeriodImportedCharges.Fields.RebilledBillingRunGUID),
                                                        Fn(BillingPeriodImportedCharges.Fields.BillingAccountGUID),
                                                        Fn(BillingPeriodImportedCharges.Fields.OrganizationGUID),
                                                        Fn(BillingPeriodImportedCharges.Fields.SiteGUID)})
            ' A fixed custom name, so the index name does not follow the column name.
            indexArgs.CustomIndexName = "DirNum_Include"
            CreateIndexNonUnique(indexArgs)
        End Sub

        ''' <summary>
        ''' Default indexer: looks up a column by the enum name. It works because GetFields keys
        ''' every column with Fields.ToString; it also triggers the lazy build through DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As BillingPeriodImportedCharges.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Turns the enum value into its name and prefixes the table when asked. For example,
        ''' Fn(Fields.Cost) gives "Cost" and Fn(Fields.Cost, True) gives TableName &amp; ".Cost". It
        ''' uses no stored state, so the shared helpers can call it on a throwaway instance.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As BillingPeriodImportedCharges.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim value As String = WhichField.ToString
                If IncludeTableInName Then value = TableName & "." & value
                Return value
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                ' The description says the rows are copies of VendorInvoiceImportedCharge data, so
                ' this table keeps the billed charge after the source rows are deleted.
                Return "When data in the VendorInvoiceImportedCharge gets billed, it gets copied into this table.  When the billing period is released, the original data in that table is deleted."
            End Get
        End Property

        ''' <summary>
        ''' Always True; this table is never hidden from users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Creates a foreign key from another table's column to this table's GUID column. It makes
        ''' a temporary instance only to read the instance members TableName and Fn. The other table
        ''' and its column are passed to CreateForeignKey first and this table's GUID column after
        ''' them, the same pattern BillingPeriodRun.RelateToGUID follows when this class calls it.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As System.Data.DataSet,
                                       p_TableToRelate As String, p_GUIDFieldToRelate As String,
                                       DeleteRule As Data.Rule, UpdateRule As Data.Rule)
            Dim dbv As New BillingPeriodImportedCharges
            CreateForeignKey(p_dsNew, p_TableToRelate, dbv.TableName, p_GUIDFieldToRelate, dbv.Fn(BillingPeriodImportedCharges.Fields.GUID),
                             DeleteRule, String.Empty, UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a SchemaRelationship that targets this table's GUID column and passes
        ''' Item_Number_or_Name as the single extra column name.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim dbv As New BillingPeriodImportedCharges
            Return New DBField.SchemaRelationship(dbv, BillingPeriodImportedCharges.Fields.GUID.ToString,
                                                  New String() {BillingPeriodImportedCharges.Fields.Item_Number_or_Name.ToString})
        End Function

    End Class

End Namespace
