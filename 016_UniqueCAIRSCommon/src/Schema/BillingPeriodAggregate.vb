' Defines the schema of a table holding per-billing-run sub-totals of charges: its columns, GUID
' relationship metadata, column rename history and the constraints it places on a DataSet.
' DBFields builds the column list once through GetFields and caches it, and GetFields copies text
' widths from related schema classes so the copied name columns match their sources. Fn turns a
' Fields member into the column name that every field, relationship and constraint uses. The
' DataSet methods expect the table to already be present in the DataSet under TableName.
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class BillingPeriodAggregate
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Holds one instance of each related schema class, used only so GetFields can read the
    ''' MaxLength of their source columns. A new set of instances is created on every GetFields
    ''' call.
    ''' </summary>
    Private Class RelatedSchema
        Public Site As New Site
        Public FundedProgram As New BillingFundedProgram
        Public FundedAccountAssoc As New BillingFundedProgramAccountAssoc
        Public BillingAccount As New BillingAccount
        Public Org As New OrgData
        Public Vendor As New Vendor
        Public TypeOfService As New TypeOfService
        Public CustomerCode As New BillingCustomerCode
        Public SubscriberMain As New SubscriberMain
    End Class

    ''' <summary>
    ''' Declares each GUID column as pointing at the GUID of another table. These entries are
    ''' metadata only; the one DataSet-level foreign key this class creates is on BillingRunGUID, in
    ''' CreateForeignKeyConstraints, and BillingRunGUID has no entry in this list.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim p As New MetaSchemaProperties
        p.ActionClass.Add("BillingAccount")
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BillingAccountGUID), BillingAccount.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BillingFundedProgramGUID), BillingFundedProgram.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.FundedAccountAssocGUID), BillingFundedProgramAccountAssoc.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.CurrencyExchangeRateMainGUID), CurrencyExchangeRateMain.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.CustomerCodeGUID), BillingCustomerCode.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.ExchangeRateTypeGUID), CurrencyExchangeRateType.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.OrganizationGUID), OrgData.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SiteGUID), Site.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SubscriberGUID), SubscriberMain.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.TypeOfServiceGUID), TypeOfService.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.VendorGUID), Vendor.TblName))
        ' VendorInvoiceGUID is listed twice, once against VendorInvoice here and once against
        ' BillingPeriodInvoice on the next line.
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.VendorInvoiceGUID), VendorInvoice.TblName))
        p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.VendorInvoiceGUID), BillingPeriodInvoice.TblName))

        ' Display fields are added in order, Customer_Code first and then Account_Number.
        p.PrimaryDisplayFieldList.Add(Fn(BillingPeriodAggregate.Fields.Customer_Code))
        p.PrimaryDisplayFieldList.Add(Fn(BillingPeriodAggregate.Fields.Account_Number))
        Return p
    End Function

    ''' <summary>
    ''' Each item maps an earlier column name to the current one. Two earlier names,
    ''' BillingCyclePeriodGUID and BillingPeriodGUID, both map to BillingRunGUID, so a table
    ''' carrying either old name resolves to the same current column.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim l As New List(Of Utility.ChangeSchemaItem)
        l.Add(Utility.ChangeSchemaItem.RenamedField("Cost_Category", Fields.Billing_Action_Type.ToString, #2/18/2014#))
        l.Add(Utility.ChangeSchemaItem.RenamedField("BillingCyclePeriodGUID", Fields.BillingRunGUID.ToString, #4/3/2014#))
        l.Add(Utility.ChangeSchemaItem.RenamedField("BillingPeriodGUID", Fields.BillingRunGUID.ToString, #11/2/2016#))
        Return l
    End Function


    ''' <summary>
    ''' Supplies the name used for every DBField and constraint in this class.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the whole column set, assigns it to m_DbFields and returns it. The order of the Add
    ''' calls is the column order. Text columns that copy a name from another table take their width
    ''' from that table's schema through RelatedSchema.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Dim oRelated As New RelatedSchema
        m_DbFields = New DBFieldCollection

        ' Row key: CreateTableConstraints makes it unique, and RelateToGUID points other tables at
        ' it.
        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
        ' Link to the parent billing run, enforced as a foreign key in
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingRunGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.KeepCurentDefaultCode, , , , "Relates to the billing period that this sub-total is a part of."))
        ' Width follows Site.Fields.Site, so widening that source column widens this one on the
        ' next build.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Site.ToString, False, GetType(System.String), oRelated.Site.DBFieldItem(Site.Fields.Site).MaxLength, , , , , "The site that relates to the billing information for these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Funded_Program.ToString, False, GetType(System.String), oRelated.FundedProgram.DBFieldItem(BillingFundedProgram.Fields.Funded_Program).MaxLength, , , , , "The funded program that will provide funding for these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Account_Number.ToString, False, GetType(System.String), oRelated.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number).MaxLength, , , , , "The account that incurred these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Customer_Code.ToString, False, GetType(System.String), oRelated.CustomerCode.DBFieldItem(BillingCustomerCode.Fields.Customer_Code).MaxLength, , , , , "The customer code that manages the account that incurred these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Name.ToString, False, GetType(System.String), oRelated.Vendor.DBFieldItem(Vendor.Fields.Vendor_Name).MaxLength, , , , , "The vendor that provided the equipment or services related to these charges."))
        ' Invoice_Number, Exchange_Rate_Type and Billing_Currency use a fixed width of 255, and
        ' Call_Type uses 100, instead of a width read from another schema.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Invoice_Number.ToString, False, GetType(System.String), 255, , , , , "The Invoice Number of the Invoice billed."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Exchange_Rate_Type.ToString, False, GetType(System.String), 255, , , , , "The type of the exchange rate used for billing."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Currency.ToString, False, GetType(System.String), 255, , , , , "The name of the currency exchange rate used for billing."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Organization_Name.ToString, False, GetType(System.String), oRelated.Org.DBFieldItem(OrgData.Fields.Organization_Name).MaxLength, , , , , "The organization that incurred these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Type_of_Service_ID.ToString, False, GetType(System.String), oRelated.TypeOfService.DBFieldItem(TypeOfService.Fields.Type_of_Service_ID).MaxLength, , , , , "The Type of Service ID that identifies the cost center for these charges."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Type.ToString, False, GetType(System.String), 100, , , , , "The call type associated with this call."))
        ' Stored as a Byte, with dropdown choices taken from the BillingActionType enum in
        ' Unique.DTO.Table, so stored values must fit the range 0 to 255. Cost_Type below follows
        ' the same pattern.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Action_Type.ToString, True, GetType(System.Byte), , , , , , "The category of cost that was billed.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.BillingPeriodAggregate.BillingActionType)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Cost_Type.ToString, True, GetType(System.Byte), , , , , , "The type of cost that was billed.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.BillingPeriodAggregate.CostType)))
        ' Built as a separate variable because its dropdown is set through the DropdownManager
        ' property, using the non-generic manager with a Type. The enum comes from
        ' BilledAssignmentAccounts, not from this table's DTO, and the column defaults to zero.
        Dim oDBField As New DBField(Me.TableName, Fields.ChargeType.ToString, True, GetType(System.Byte), , DbFieldDefault.Zero, , , , "Charge Type of billing")
        oDBField.DropdownManager = New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType))
        m_DbFields.Add(oDBField)

        m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Mission_Funded.ToString, True, GetType(System.Boolean), , , , , , "Determines whether or not the charges were mission-funded."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Total_Amount.ToString, True, GetType(System.Decimal), , , , , , "The total amount billed."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Foreign_Currency_Total_Amount.ToString, False, GetType(System.Decimal), , , , , , "The total amount billed, in foreign currency."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Exchange_Rate.ToString, False, GetType(System.Decimal), , , , , , "The exchange rate used for billing."))
        ' This GUID column and the ones after it are snapshots of related records at billing time.
        ' None of them gets a DataSet constraint here, and the copied name columns above keep the
        ' row readable after a referenced record is deleted.
        m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related site.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingFundedProgramGUID.ToString, True, GetType(System.Guid), , , , , , "A historical reference to the related funded program.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related account associated to the related funded program.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingAccountGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related billing account.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.VendorGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related vendor.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related organization.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related type of service.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related customer code.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.VendorInvoiceGUID.ToString, False, GetType(System.Guid), , , , , , "Reference to the Vendor Invoice."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.ExchangeRateTypeGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the related exhange rate type.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.CurrencyExchangeRateMainGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the currency exhange rate.  The related record may not exist anymore."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(System.Guid), , , , , , "A historical reference to the currency exhange rate value used during billing.  The related record may not exist anymore."))
        ' Defaults to zero (false). SubscriberGUID and Validated_Date, which follow, record who
        ' validated the row and when.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Validated.ToString, True, GetType(System.Boolean), , DbFieldDefault.Zero))
        m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , , , , , "Represents the subscriber that validated the record"))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Validated_Date.ToString, False, GetType(System.DateTime), , , , , , "The data the record was validated"))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the columns on first access and returns the cached collection afterwards. DBFieldItem
    ''' and every DBFieldItem call on this class go through here.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Puts a unique constraint on GUID in the DataSet's copy of this table. The table must already
    ''' exist in dsNew under TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Relates BillingRunGUID to the billing run's GUID. The rules are passed in the same order
        ' as this class's own RelateToGUID, which gives Cascade for deletes and None for updates.
        Call BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.None)
    End Sub

    ''' <summary>
    ''' Adds no indexes. Uniqueness of GUID comes only from CreateTableConstraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Default indexer that looks a column up by the enum member's name. For example,
    ''' Me(Fields.Site) returns the column built from Site.Fields.Site's width.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the enum member's name, optionally prefixed with the table name. For example,
    ''' Fn(Fields.Total_Amount, True) gives TableName &amp; ".Total_Amount". Because the name comes
    ''' straight from the enum, renaming a member renames the column, and GetChanges is where such
    ''' renames are recorded.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName = True Then Fn = (TableName & "." & Fn)
        End Get
    End Property

    ''' <summary>
    ''' Human-readable description of the table.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Description = "Sub-Total of charges in a billing period"
        End Get
    End Property
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lets another table point one of its GUID columns at this table's GUID column. A temporary
    ''' instance supplies the table and column names, and the caller chooses the delete and update
    ''' rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim BillingPeriodAggregate As New BillingPeriodAggregate
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, BillingPeriodAggregate.TableName, p_GUIDFieldToRelate, BillingPeriodAggregate.Fn(BillingPeriodAggregate.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub



    ''' <summary>
    ''' Member names are the column names through ToString. Calculation_Logic, CallcostLogic,
    ''' CostType and BillingActionType are not added in GetFields, so they have no column in
    ''' DBFields.
    ''' </summary>
    Public Enum Fields
        BillingAccountGUID
        BillingFundedProgramGUID
        FundedAccountAssocGUID
        CurrencyExchangeRateMainGUID
        CustomerCodeGUID
        ExchangeRateTypeGUID
        OrganizationGUID
        SiteGUID
        SubscriberGUID
        TypeOfServiceGUID
        VendorGUID
        VendorInvoiceGUID
        Billing_Action_Type
        BillingRunGUID
        GUID
        Site
        Funded_Program
        Account_Number
        Customer_Code
        Vendor_Name
        Invoice_Number
        Exchange_Rate_Type
        Billing_Currency
        Organization_Name
        Type_of_Service_ID
        Call_Type
        Cost_Type
        ChargeType
        Is_Mission_Funded
        Total_Amount
        Foreign_Currency_Total_Amount
        Exchange_Rate
        CurrencyExchangeRateDetailGUID
        Validated
        Validated_Date
        Calculation_Logic
        CallcostLogic
        CostType
        BillingActionType
    End Enum
End Class
End Namespace
