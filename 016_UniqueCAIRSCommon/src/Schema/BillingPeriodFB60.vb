' Defines the column list, keys, indexes and rename history shared by tables that each hold a
' report per billing period, while each subclass supplies only TableName and ReportName.
' GetFields, Description and the constraint methods read those overridable properties, so every
' subclass gets the same layout under its own table name, with ReportName woven into the
' descriptive text. The field list is built on the first access through DBFields and cached in
' m_DbFields. CreateTableConstraints places the clustered index on BillingRunGUID and keeps the
' GUID primary key nonclustered. CreateForeignKeyConstraints cascades from the billing period run.
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

Partial Public MustInherit Class BillingPeriodReportBase

    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Every DBField, constraint and index in this base is built against this name, so two
    ''' subclasses returning the same name would describe the same table.
    ''' </summary>
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    ''' <summary>
    ''' A short label inserted into the BillingRunGUID field description and into Description, for
    ''' example "FB60".
    ''' </summary>
    Public MustOverride ReadOnly Property ReportName As String
    ''' <summary>
    ''' Returns a new properties object on each call, tagged with the single action class
    ''' "BillingAccount".
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p As New DBSchema.MetaSchemaProperties
        p.ActionClass.Add("BillingAccount")
        Return p
    End Function

    ''' <summary>
    ''' Member names become column names through ToString and are shared by every subclass table.
    ''' Renaming a member changes that column in all of them and needs a matching GetChanges entry.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingRunGUID
        Copied
        Vendor_Name
        Invoice_Number
        Exchange_Rate_Type
        Billing_Currency
        Account_Number
        Pending_Account_Charges
        Pending_Account_Foreign_Currency_Charges
        Funds_Center
        Fund
        Functional_Area
        Funded_Program
        Additional_Fund_Information
        Available_Allotment
        Pending_Funded_Program_Charges
        Remaining_Balance
        FundedProgramGUID
        BillingAccountGUID
        FundedAccountAssocGUID
    End Enum

    ''' <summary>
    ''' Adds one DBField per Fields member, in enum order, and reads the overridden TableName and
    ''' ReportName, so each subclass gets its own table name on every field. The result is also
    ''' stored directly in m_DbFields.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Dim vm As New View.FundedProgramDynamicBillingFB60
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, Nothing, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        ' For the FB60 subclass, this description reads "Relates to the billing period that this
        ' FB60 is for."
        m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "Relates to the billing period that this " & ReportName & " is for.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Copied.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultFalse, Nothing, Nothing, DBField.SqlAggregateType.None, "Indicates that this information has been copied into another financial system.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Vendor_Name.ToString, True, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "If this data was imported from a vendor invoice, this is the related vendor.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Invoice_Number.ToString, False, GetType(String), 255, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The Invoice Number of the Invoice billed.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Type.ToString, False, GetType(String), 255, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of the exchange rate used for billing.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Currency.ToString, False, GetType(String), 255, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The name of the currency exchange rate used for billing.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Account_Number.ToString, True, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The account number responsible for these charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Pending_Account_Charges.ToString, True, GetType(Decimal), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The charges for this account from this billing period.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Pending_Account_Foreign_Currency_Charges.ToString, False, GetType(Decimal), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The charges for this account from this billing period, in foreign currency.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Funds_Center.ToString, False, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The funds center related to the funded program that is providing funding for these related charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Fund.ToString, False, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The fund related to the funded program that is providing funding for these related charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Functional_Area.ToString, False, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The functional area related to the funded program that is providing funding for these related charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Funded_Program.ToString, True, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The funded program that is providing funding for these related charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Additional_Fund_Information.ToString, False, GetType(String), 150, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The additional fund information related to the funded program that is providing funding for these related charges.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Available_Allotment.ToString, True, GetType(Decimal), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The available allotment for the related funded program before the charges from this billing period were incurred.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Pending_Funded_Program_Charges.ToString, True, GetType(Decimal), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The total charges related to the current funded program for the current billing period.", False, Nothing, False, Nothing, Nothing))
        ' As an example of the stated rule, an allotment of 1000 with 250 in pending charges gives
        ' a remaining balance of 750. This schema only declares the column and does not compute
        ' it.
        m_DbFields.Add(New DBField(TableName, Fields.Remaining_Balance.ToString, True, GetType(Decimal), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The balance remaining for the funded program after all pending charges have been applied.  Available Allotment - Pending Funded Program Charges = Remaining Balance.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.FundedProgramGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "A historical reference to the funded program.  If the funded program has not been deleted, this reference could be used to look up the funded program record if necessary.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "A historical reference to the billing account.  If the billing account has not been deleted, this reference could be used to look up the billing account record if necessary.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "A historical reference to the funded program associated account where the funding for this call came from.", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the field list on the first read only; later reads return the same cached
            ' collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' A table can have only one clustered index, and it goes on BillingRunGUID so that rows of
        ' one billing run are stored together in the "Billing" file group. The index is non-unique
        ' because a run can have several report rows.
        Dim args As New ADOMod.BuildIndexArgs
        args.Table = dsNew.Tables(TableName)
        args.SetFieldsToIndex(Fn(Fields.BillingRunGUID))
        args.ClusterOption = ADOMod.ClusterType.Clustered
        args.FileGroup = "Billing"
        ADOMod.CreateIndexNonUnique(args)

        ' GUID stays the primary key but must be nonclustered, since the clustered index is
        ' already taken by BillingRunGUID above.
        Dim c As New ADOMod.BuildConstraintArgs
        c.Table = dsNew.Tables(TableName)
        c.SetFieldsToIndex(Fn(Fields.GUID))
        c.ClusteringOption = ADOMod.ClusterType.Primary_NonClustered
        ADOMod.CreateUNIQUEConstraint(c)
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so deleting or re-keying a billing run carries through to its
        ' report rows in each subclass table.
        BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A non-unique index for finding report rows by account number.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Account_Number))
    End Sub

    ''' <summary>
    ''' Defined once in the base, so every subclass table receives the same BillingPeriodGUID rename
    ''' and the same two dropped customer code columns.
    ''' </summary>
    Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim l As New List(Of ChangeSchemaItem)
        l.Add(ChangeSchemaItem.RenamedField("BillingPeriodGUID", Fields.BillingRunGUID.ToString, #11/2/2016#))
        l.Add(ChangeSchemaItem.DeletedField("Customer_Code", #2/17/2017#))
        l.Add(ChangeSchemaItem.DeletedField("CustomerCodeGUID", #2/17/2017#))
        Return l
    End Function


    ''' <summary>
    ''' Default property, so schema(Fields.X) returns that column's DBField, building the field list
    ''' first if needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns a column name, optionally table-qualified. For example, Fn(Fields.Fund, True) on an
    ''' FV50 instance gives that subclass's TableName followed by ".Fund".
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = WhichField.ToString
            If (IncludeTableInName) Then
                s = String.Concat(TableName, ".", s)
            End If

            Return s
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            ' For FB60, this returns "Keeps a history of FB60 reports for each billing period."
            Return "Keeps a history of " & ReportName & " reports for each billing period."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class


Partial Public Class BillingPeriodFB60 : Inherits BillingPeriodReportBase
    ''' <summary>
    ''' Supplies this subclass's table name, which the base uses for every field, constraint and
    ''' index.
    ''' </summary>
    Public Overrides ReadOnly Property TableName As String
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' This label appears in the base's BillingRunGUID field description and in its Description
    ''' text.
    ''' </summary>
    Public Overrides ReadOnly Property ReportName As String
        Get
            Return "FB60"
        End Get
    End Property
End Class

End Namespace
