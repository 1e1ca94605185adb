' Describes the schema of a table that holds sub-totals of billing-period charges: its columns,
' its metadata relationships, and the constraints it adds to an ADO.NET DataSet. The DBFields
' property builds the column collection through GetFields on first read and caches it in
' m_DbFields. DBFieldItem and Fn both turn Fields enum members into column names through ToString,
' so renaming an enum member renames the column everywhere it is used. GetMetaProperties describes
' relationships and display columns as metadata, while CreateTableConstraints and
' CreateForeignKeyConstraints act on the DataSet table named by TableName, which must already
' exist in that DataSet.
Option Explicit On
Imports Unique.DTO.Table
Imports Unique.Utilities

Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class BillingPeriodAggregate_Details
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, with nothing cached, so changes a caller
    ''' makes to the returned object do not carry over to the next call.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim MetaSchemaPropertiesLets As New MetaSchemaProperties

        MetaSchemaPropertiesLets.ActionClass.Add("BillingAccount")

        'List of the custom table relationships for this table
        MetaSchemaPropertiesLets.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Item_Number_or_Name), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
        ' Unlike BillingRunGUID, which is related in CreateForeignKeyConstraints, these GUID
        ' columns are only declared here as metadata relationships, and the field descriptions in
        ' GetFields note that the referenced records may no longer exist.
        MetaSchemaPropertiesLets.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BillingAccountGUID), BillingAccount.TblName))
        ' These target table names are string literals, unlike BillingAccount.TblName above, so
        ' they must be kept in step by hand if the referenced tables are renamed.
        MetaSchemaPropertiesLets.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BillingFundedProgramGUID), "BillingFundedProgram"))
        MetaSchemaPropertiesLets.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.FundedAccountAssocGUID), "BillingFundedProgramAccountAssoc"))
        MetaSchemaPropertiesLets.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.CustomerCodeGUID), "BillingCustomerCode"))

        ' Customer_Code is added before Account_Number, so it is first in the primary display
        ' list.
        MetaSchemaPropertiesLets.PrimaryDisplayFieldList.Add(Fn(Fields.Customer_Code))
        MetaSchemaPropertiesLets.PrimaryDisplayFieldList.Add(Fn(Fields.Account_Number))

        Return MetaSchemaPropertiesLets
    End Function

    ''' <summary>
    ''' Rebuilds the collection from scratch into m_DbFields and returns it. DBFields calls this
    ''' only while m_DbFields is Nothing. The RelatedSchema instance is used only to read MaxLength
    ''' from other tables' field definitions, so copied text columns get the same width as their
    ''' source columns.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        'Schema validation classes describing FKs to this table
        Dim Rel As New RelatedSchema

        'List of the fields in this table
        m_DbFields = New DBFieldCollection
        ' GUID has no default value and is the only column made unique in CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
        m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid),,
            p_fieldDescription:="Relates to the billing period that this sub-total is a part of."))
        ' The width follows BillingCustomerCode's Customer_Code column, so a customer code copied
        ' into this table always fits.
        m_DbFields.Add(New DBField(TableName, Fields.Customer_Code.ToString, False, GetType(String), Rel.CustomerCode(BillingCustomerCode.Fields.Customer_Code).MaxLength,
            p_fieldDescription:="The customer code that manages the account that incurred these charges."))
        m_DbFields.Add(New DBField(TableName, Fields.Item_Number_or_Name.ToString, False, GetType(String), 255,
            p_fieldDescription:="Provides the Assignment Name."))
        m_DbFields.Add(New DBField(TableName, Fields.Invoice_Number.ToString, False, GetType(String), 255,
             p_fieldDescription:="Provides the Invoice Number."))
        m_DbFields.Add(New DBField(TableName, Fields.Invoice_Date.ToString, False, GetType(Date),
             p_fieldDescription:="Provides the Invoice Date."))
        ' Stored as a Byte. Its dropdown is attached after construction from the
        ' BilledAssignment.ItemType enum type, whereas Billing_Action_Type and Cost_Type pass an
        ' EnumDropdownManagerClass through the constructor.
        m_DbFields.Add(New DBField(TableName, Fields.Item_Type.ToString, False, GetType(Byte),
            p_fieldDescription:="Provides the Assignment Type.") With {
            .DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignment.ItemType))})
        m_DbFields.Add(New DBField(TableName, Fields.Call_Type.ToString, False, GetType(String), 100,
             p_fieldDescription:="The call type associated with this call."))
        m_DbFields.Add(New DBField(TableName, Fields.Vendor_Name.ToString, False, GetType(String), Rel.Vendor(Vendor.Fields.Vendor_Name).MaxLength,
            p_fieldDescription:="The vendor that provided the equipment or services related to these charges."))
        m_DbFields.Add(New DBField(TableName, Fields.Organization_Name.ToString, False, GetType(String), Rel.Org(OrgData.Fields.Organization_Name).MaxLength,
            p_fieldDescription:="The organization that incurred these charges."))
        m_DbFields.Add(New DBField(TableName, Fields.Tariff.ToString, False, GetType(String), 255,
            p_fieldDescription:="The name for the taxes or duty to be paid as it relates to this cell phone."))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Amount.ToString, True, GetType(Decimal),
            p_fieldDescription:="The total amount billed."))
        m_DbFields.Add(New DBField(TableName, Fields.Has_Detail.ToString, True, GetType(Boolean),
            p_fieldDescription:="Determines whether or not a summary item has call detail."))
        m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the related vendor.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the related organization.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the related customer code.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.Site.ToString, False, GetType(String), Rel.Site(Site.Fields.Site).MaxLength,
            p_fieldDescription:="The site that relates to the billing information for these charges."))
        m_DbFields.Add(New DBField(TableName, Fields.Funded_Program.ToString, False, GetType(String), Rel.FundedProgram(BillingFundedProgram.Fields.Funded_Program).MaxLength,
            p_fieldDescription:="The funded program that will provide funding for these charges."))
        ' This calls DBFieldItem by name, while the other Rel lookups call it through the
        ' default-property shorthand Rel.X(field). Both forms read the same field definition.
        m_DbFields.Add(New DBField(TableName, Fields.Account_Number.ToString, False, GetType(String), Rel.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number).MaxLength,
            p_fieldDescription:="The account that incurred these charges."))
        m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Type.ToString, False, GetType(String), 255,
             p_fieldDescription:="The type of the exchange rate used for billing."))
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Currency.ToString, False, GetType(String), 255,
             p_fieldDescription:="The name of the currency exchange rate used for billing."))
        m_DbFields.Add(New DBField(TableName, Fields.Type_of_Service_ID.ToString, False, GetType(String), Rel.TypeOfService(TypeOfService.Fields.Type_of_Service_ID).MaxLength,
             p_fieldDescription:="The Type of Service ID that identifies the cost center for these charges."))
        ' Billing_Action_Type and Cost_Type take their allowed values from the enums on the
        ' BillingPeriodAggregate DTO, not from this table's own types.
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Action_Type.ToString, True, GetType(Byte),
             p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of DTO.Table.BillingPeriodAggregate.BillingActionType),
             p_fieldDescription:="The category of cost that was billed."))
        m_DbFields.Add(New DBField(TableName, Fields.Cost_Type.ToString, True, GetType(Byte),
            p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of DTO.Table.BillingPeriodAggregate.CostType),
            p_fieldDescription:="The type of cost that was billed."))

        ' ChargeType is the only column here given DbFieldDefault.Zero. Its dropdown values come
        ' from BilledAssignmentAccounts.ChargeType.
        m_DbFields.Add(New DBField(TableName, Fields.ChargeType.ToString, True, GetType(Byte), , DbFieldDefault.Zero,
            p_fieldDescription:="Charge Type of billing") With {
            .DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))})

        m_DbFields.Add(New DBField(TableName, Fields.Is_Mission_Funded.ToString, True, GetType(Boolean),
            p_fieldDescription:="Determines whether or not the charges were mission-funded."))
        ' Foreign_Currency_Total_Amount and Exchange_Rate are Decimal columns that sit beside
        ' Total_Amount. No arithmetic between them is done in this class.
        m_DbFields.Add(New DBField(TableName, Fields.Foreign_Currency_Total_Amount.ToString, False, GetType(Decimal),
             p_fieldDescription:="The total amount billed, in foreign currency."))
        m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate.ToString, False, GetType(Decimal),
             p_fieldDescription:="The exchange rate used for billing."))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid),,
             p_fieldDescription:="A historical reference to the related site.  The related record may not exist anymore."))
        ' BillingFundedProgramGUID passes True in the same position as GUID, BillingRunGUID and
        ' Total_Amount, while the other historical GUID references pass False.
        m_DbFields.Add(New DBField(TableName, Fields.BillingFundedProgramGUID.ToString, True, GetType(Guid),,
             p_fieldDescription:="A historical reference to the related funded program.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(Guid),,
             p_fieldDescription:="A historical reference to the related account associated to the related funded program.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, False, GetType(Guid),,
             p_fieldDescription:="A historical reference to the related billing account.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(Guid),,
             p_fieldDescription:="A historical reference to the related type of service.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.VendorInvoiceGUID.ToString, False, GetType(Guid),,
             p_fieldDescription:="Reference to the Vendor Invoice."))

        m_DbFields.Add(New DBField(TableName, Fields.ExchangeRateTypeGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the related exhange rate type.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.CurrencyExchangeRateMainGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the currency exhange rate.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(TableName, Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(Guid),,
            p_fieldDescription:="A historical reference to the currency exhange rate value used during billing.  The related record may not exist anymore."))


        ' The returned collection is the same instance now stored in m_DbFields.
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Holds the cached column collection. It stays Nothing until DBFields is first read.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy initialisation: the collection is built on first access, and every later read
            ' returns that same instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Makes only the GUID column unique. The other columns, including BillingRunGUID, may repeat.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Add the table constraints WHICH SHOULD AQUIRE UNIQUE VALUES.  If you need to make sure a grouping is unique, you need to add that here.  They will be verified before the data is applied.
        'Important Note: This schema element needs to be installed into the cSchema class and include in the TableDefinitionList() property for the constraints to be applied and verified.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Relates only BillingRunGUID to BillingPeriodRun, passing Rule.None for both rule arguments.
    ''' The other GUID columns get no DataSet constraint here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Create the foreign key constraints and specify the child column(s).  The other table and corresponding column they are related to will be looked up at runtime.
        'Then, Verify the constraints and create it if it does not exist.
        'Important Note: This schema element needs to be installed into the cSchema class and include in the TableDefinitionList() property for the constraints to be applied and verified.

        BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' No indexes are created for this table.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' The default property looks a column up by the enum member's name in DBFields, which triggers
    ''' the lazy build on first use. For example, Me(Fields.Tariff) returns the field registered
    ''' under "Tariff".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the bare column name, or the table-qualified name when IncludeTableInName is True.
    ''' For example, Fn(Fields.Tariff, True) gives TableName &amp; ".Tariff".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strResult As String = WhichField.ToString
            If IncludeTableInName = True Then strResult = TableName & "." & strResult
            Return strResult
        End Get
    End Property

    ''' <summary>
    ''' A fixed, user-facing description of the table's purpose.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Sub-Total of charges in a billing period grouped by all aggregated fields"
        End Get
    End Property

    ''' <summary>
    ''' Always True for this table.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Implements TableOrViewName by returning the shared TblName, so every constraint,
    ''' relationship and field in this class is keyed to that one name.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return BillingPeriodAggregate_Details.TblName
        End Get
    End Property

    ''' <summary>
    ''' Instances of related schema classes, held only so their field definitions (for example
    ''' MaxLength) can be read while building this table's columns.
    ''' </summary>
    Private Class RelatedSchema
        Public Org As New OrgData
        Public Vendor As New Vendor
        Public CustomerCode As New BillingCustomerCode
        Public Site As New Site
        Public FundedProgram As New BillingFundedProgram
        ''' <summary>
        ''' FundedAccountAssoc is created along with the others, but GetFields reads no length from
        ''' it.
        ''' </summary>
        Public FundedAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingAccount As New BillingAccount
        Public TypeOfService As New TypeOfService
    End Class

    ''' <summary>
    ''' The shown code uses these members only through ToString, so their names are the column
    ''' names. Their declaration order differs from the order in which GetFields adds columns, which
    ''' does not matter to name-keyed lookups.
    ''' </summary>
    Public Enum Fields
        Item_Number_or_Name
        BillingAccountGUID
        BillingFundedProgramGUID
        FundedAccountAssocGUID
        CustomerCodeGUID
        Customer_Code
        Account_Number
        ''' <summary>
        ''' GUID identifies the row, and BillingRunGUID ties it to the parent BillingPeriodRun.
        ''' </summary>
        GUID
        BillingRunGUID
        Invoice_Number
        Invoice_Date
        Item_Type
        Call_Type
        Vendor_Name
        Organization_Name
        Tariff
        ''' <summary>
        ''' Total_Amount holds the billed sub-total, and Has_Detail flags whether the summary item
        ''' has call detail behind it.
        ''' </summary>
        Total_Amount
        Has_Detail
        VendorGUID
        OrganizationGUID
        Site
        Funded_Program
        Exchange_Rate_Type
        Billing_Currency
        Type_of_Service_ID
        Billing_Action_Type
        Cost_Type
        ChargeType
        Is_Mission_Funded
        Foreign_Currency_Total_Amount
        Exchange_Rate
        SiteGUID
        ''' <summary>
        ''' TypeOfServiceGUID has no metadata relationship in GetMetaProperties, unlike
        ''' BillingAccountGUID, BillingFundedProgramGUID, FundedAccountAssocGUID and
        ''' CustomerCodeGUID.
        ''' </summary>
        TypeOfServiceGUID
        VendorInvoiceGUID
        ''' <summary>
        ''' The three exchange-rate GUIDs are historical references whose target records may have
        ''' been removed since billing.
        ''' </summary>
        ExchangeRateTypeGUID
        CurrencyExchangeRateMainGUID
        CurrencyExchangeRateDetailGUID
    End Enum
End Class
End Namespace
