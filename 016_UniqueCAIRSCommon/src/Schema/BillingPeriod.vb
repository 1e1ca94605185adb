' Defines the schema for two related tables: billing periods, and the runs recorded under each
' period. Each class builds its column definitions once and caches them, reports dropped or
' renamed columns through GetChanges, and adds a unique GUID constraint, foreign keys and
' non-unique indexes to a DataSet that the caller passes in. BillingPeriod points at the fiscal
' year table through FiscalYearGUID. BillingPeriodRun points back at BillingPeriod through
' BillingPeriodGUID, using BillingPeriod.RelateToGUID. Every column name is the text of a Fields
' enum member, so the enum member names are the database column names.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Infragistics.Win.UltraWinGrid

Namespace Schema

#Region "BILLING PERIOD SCHEMAs"

Partial Public Class BillingPeriod
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Each member's ToString becomes the column name in GetFields, Fn and the default indexer, so
    ''' renaming a member renames the column everywhere in this class.
    ''' </summary>
    Public Enum Fields
        GUID
        Billing_Start_Date
        Billing_End_Date
        FiscalYearGUID
        Email_Request_Date
        Email_Sent_Date
    End Enum

    ''' <summary>
    ''' Parameterless constructor; the shared helpers below create throwaway instances of the class
    ''' only to read TableName and Fn.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Registers "BillingAccount" as the action class for this table; BillingPeriodRun returns the
    ''' same single entry.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim rv As New MetaSchemaProperties()
        rv.ActionClass.Add("BillingAccount")
        Return rv
    End Function
    ''' <summary>
    ''' Lists columns that no longer exist on this table, each paired with a timestamp for the
    ''' change, so schema upgrades know to drop them rather than treat them as unknown.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lc As New List(Of Utility.ChangeSchemaItem)
        ' delete the following fields:
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Fiscal_Year", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Due_Date", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Bill_Type", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Creation_Date", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Completion_Date", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Commit_Date", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Release_Date", New DateTime(2016, 11, 2)))
        lc.Add(Utility.ChangeSchemaItem.DeletedField("Available_Date", New DateTime(2016, 11, 2)))
        Return lc
    End Function

    ''' <summary>
    ''' Serves as the table key for every DataSet lookup and every DBField built here, so all
    ''' constraint, index and field code depends on it.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Cache for the column definitions; it stays Nothing until DBFields is first read.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ''' <summary>
    ''' Builds a new collection on every call and also stores it in m_DbFields, so a direct call
    ''' replaces the cache; the Add order here sets the column order of the definition.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Start_Date.ToString(), True, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The starting Date Of this billing period."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_End_Date.ToString(), True, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The ending Date Of this billing period."))
        ' Passing BillingFiscalYear.GUIDRelationship ties this column to the fiscal year table's
        ' GUID in the field metadata; the matching DataSet foreign key is added separately in
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.FiscalYearGUID.ToString(), False, GetType(Guid), 0, Utilities.DbFieldDefault.CurrentDate _
           , BillingFiscalYear.GUIDRelationship, p_fieldDescription:="The fiscal year reference, using the Fiscal Year table."))

        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Email_Request_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
   , p_fieldDescription:="The date email billing period action was taken."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Email_Sent_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
, p_fieldDescription:="The date email was sent or attempted for customer codes related to billing period."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazily fills the cache with GetFields on first access and returns the same collection after
    ''' that, so later callers share one instance.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Needs dsNew to already contain a table named TableName, because the DataSet's name lookup
    ''' returns Nothing for a missing table.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for both delete and update means changing or removing a fiscal year row does
        ' not cascade to billing periods in the DataSet.
        BillingFiscalYear.RelateToGUID(dsNew, TableName, Fn(BillingPeriod.Fields.FiscalYearGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Composite index with the fiscal year first and the start date second, which suits
        ' finding a year's periods in date order.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.FiscalYearGUID), Fn(Fields.Billing_Start_Date))
    End Sub


    ''' <summary>
    ''' Looks up a definition by enum name; for example, item(Fields.GUID) returns the GUID DBField,
    ''' and the first such call builds the field cache.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Billing_End_Date) gives "Billing_End_Date", and
    ''' Fn(Fields.Billing_End_Date, True) prefixes it with TableName and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim rv As String = WhichField.ToString
            If IncludeTableInName Then rv = TableName & "." & rv
            Return rv
        End Get
    End Property

    ''' <summary>
    ''' Fixed user-facing description of the table; VisibleToUser below likewise always returns
    ''' True.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Billing Periods for Funded Program Billing"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lets another table add a foreign key from its GUID column (p_GUIDFieldToRelate) to
    ''' BillingPeriod.GUID; the new instance exists only to supply the table and key names. The
    ''' delete and update rules are passed through unchanged.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As System.Data.DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
        Dim chl As New Schema.BillingPeriod
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, chl.TableName, p_GUIDFieldToRelate, chl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Describes a link to this table keyed on GUID, with Billing_Start_Date and Billing_End_Date
    ''' listed as the related columns for that link.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim tc As New BillingPeriod
        Return New Utilities.DBField.SchemaRelationship(tc, Fields.GUID.ToString, {Fields.Billing_Start_Date.ToString, Fields.Billing_End_Date.ToString})
    End Function

End Class

Partial Public Class BillingPeriodRun
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Same pattern as BillingPeriod.Fields: each member name is a column name, and the order
    ''' matches the Add calls in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingPeriodGUID
        Billing_Run_Type
        Creation_Date
        Completion_Date
        Commit_Date
        Release_Date
        ''' <summary>
        ''' Holds what was once stored in Available_Date; GetChanges records that rename so older
        ''' tables map onto this name.
        ''' </summary>
        Finalize_Date

        VendorInvoiceGUID
        Effective_Date_For_Exchange_Rate
        Exchange_Rate_Applied_Date
        Bill_To_Default_Account
        BillingRunHasErrors
        ''' <summary>
        ''' Ten general-purpose text columns, defined identically in GetFields with a length of 255.
        ''' </summary>
        Billing_Run_Misc_1
        Billing_Run_Misc_2
        Billing_Run_Misc_3
        Billing_Run_Misc_4
        Billing_Run_Misc_5
        Billing_Run_Misc_6
        Billing_Run_Misc_7
        Billing_Run_Misc_8
        Billing_Run_Misc_9
        Billing_Run_Misc_10
        Global_Report_Process_Date
        ' The billing dates of the run and whether it was released (from Release_Date), which 018 BillingRun shows and checks.
        BillingStartDate
        BillingEndDate
        PreviouslyReleased
    End Enum

    ''' <summary>
    ''' Parameterless constructor used by RelateToGUID and GUIDRelationship to read names from a
    ''' throwaway instance.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Uses the same "BillingAccount" action class as BillingPeriod.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim rv As New MetaSchemaProperties()
        rv.ActionClass.Add("BillingAccount")
        Return rv
    End Function
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Cache for the run's column definitions, filled on the first read of DBFields.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ''' <summary>
    ''' Rebuilds the whole collection and assigns it to m_DbFields; the order of the Add calls fixes
    ''' the column order, ending with the computed PreviouslyReleased column.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingPeriodGUID.ToString(), True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The billing period that this billing run is under."))
        ' Stored as a Byte, with the dropdown driven by the BillingRunType enum, so that enum's
        ' values must fit in the range 0 to 255 to round-trip through this column.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Type.ToString(), True, GetType(Byte), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The type of this billing period.  A primary bill cannot be duplicated And must come after the previous billing period in the fiscal year.  A transfer bill Is designed for corrections, can be issued at any time, And can be duplicated as needed." _
            , p_dropdownClass:=New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.BillingPeriodRun.BillingRunType)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Creation_Date.ToString(), True, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The date and time that this billing period was created."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Completion_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The date and time that this billing period was completed."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Commit_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="Having the commit date set indicates that these charges are accounted for in the Available Allotment in the related funded program record." _
            & "The commit date gets set by the following actions:  The Status of Funded for all funded programs gets imported.  The user commits the billing period from cairs.net, which also updates the Available Allotment."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Release_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The date and time that this billing period was released."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Finalize_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The date and time that this billing period was available after it was released.  Before the billing period is available, all of the charges related to that billing period must be transferred from the active tables to the released tables."))

        m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorInvoiceGUID.ToString(), False, GetType(System.Guid), 0, Utilities.DbFieldDefault.CurrentDate _
            , p_fieldDescription:="The Vendor Invoice to be billed, if only billing a single invoice."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Effective_Date_For_Exchange_Rate.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
              , p_fieldDescription:="The effective date that determines the exchange rate that is applied.  If not provided, the creation date of the billing run is used."))
        ' The description embeds the Effective_Date_For_Exchange_Rate enum name through
        ' String.Format, so the help text follows that column's name if the enum member is
        ' renamed.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Exchange_Rate_Applied_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
   , p_fieldDescription:=String.Format("Used to determine if the {0} has been applied or not.  ", Fields.Effective_Date_For_Exchange_Rate.ToString()) _
   & String.Format("If this date is blank, and the {0} is not, then the newer rate has not been applied yet.  ", Fields.Effective_Date_For_Exchange_Rate.ToString()) _
   & "When complete, this will be the date and time that the updated rates were applied."))


        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Bill_To_Default_Account.ToString(), False, GetType(Boolean), 0, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Used to track if entire bill was was applied to default account for that fiscal year."))

        ' The length argument is omitted and the default is SetFalse, so new runs start out
        ' flagged as having no errors.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingRunHasErrors.ToString(), True, GetType(Boolean), , Utilities.DbFieldDefault.SetFalse, p_fieldDescription:="Used to track is a billing run has errors."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_1.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_2.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_3.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_4.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_5.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_6.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_7.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_8.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_9.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Run_Misc_10.ToString(), False, GetType(String), 255, Utilities.DbFieldDefault.CurrentDate, p_fieldDescription:="Extra information related to the Billing Run record."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Global_Report_Process_Date.ToString(), False, GetType(DateTime), 0, Utilities.DbFieldDefault.CurrentDate _
       , p_fieldDescription:="The date and time that global Report had file created on server and email attempted."))
        ' These two date columns, and PreviouslyReleased, are built with named arguments and give
        ' no default, unlike the columns above them.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingStartDate.ToString(), False, GetType(DateTime), p_fieldDescription:="The first day this billing run bills."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingEndDate.ToString(), False, GetType(DateTime), p_fieldDescription:="The last day this billing run bills."))
        ' Computed: a run is previously released once it has a release date.
        Dim previouslyReleased As New Utilities.DBField(TableName, Fields.PreviouslyReleased.ToString(), False, GetType(Boolean), p_fieldDescription:="Whether this billing run was released.")
        ' A T-SQL computed expression: the CASE gives 1 when Release_Date holds a value and 0 when
        ' it is NULL, and CONVERT turns that into a bit with style 0. For example, a run with no
        ' release date reads back as False. The value is derived only from Release_Date, so
        ' setting or clearing that date is what changes it.
        previouslyReleased.Formula = "(CONVERT([bit],case when [" & Fields.Release_Date.ToString() & "] IS NULL then (0) else (1) end,(0)))"
        m_DbFields.Add(previouslyReleased)


        Return m_DbFields
    End Function

    ''' <summary>
    ''' Records one change: the old Available_Date column now goes by the Finalize_Date enum name,
    ''' so existing data is mapped to the new name rather than the column being treated as new.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lc As New List(Of Utility.ChangeSchemaItem)
        lc.Add(Utility.ChangeSchemaItem.RenamedField("Available_Date", Fields.Finalize_Date.ToString(), New DateTime(2018, 7, 2)))

        Return lc
    End Function
    ''' <summary>
    ''' Lazy accessor; the first read calls GetFields, and later reads return the same cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Needs the run table to already be in dsNew under TableName before the GUID unique constraint
    ''' can be added.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Goes through BillingPeriod.RelateToGUID, so BillingPeriodGUID must match
        ' BillingPeriod.GUID; Rule.None stops period deletes or key changes from cascading to
        ' runs.
        BillingPeriod.RelateToGUID(dsNew, TableName, Fn(Fields.BillingPeriodGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The composite index serves a period's runs in creation order. The separate Creation_Date
        ' and VendorInvoiceGUID indexes serve lookups that do not filter by period.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingPeriodGUID), Fn(Fields.Creation_Date))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Creation_Date))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorInvoiceGUID))
    End Sub

    ''' <summary>
    ''' Returns a column definition by enum name; the first call triggers the lazy build of the
    ''' field collection.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Release_Date, True) yields TableName followed by ".Release_Date"; without
    ''' the flag it yields just "Release_Date".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim rv As String = WhichField.ToString
            If IncludeTableInName Then rv = TableName & "." & rv
            Return rv
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            ' Describes each row as one occasion on which data was added to a billing period,
            ' which is why BillingPeriodGUID is required for every run.
            Return "Represents data that was added to a Billing Period.  Keeps track of each occasion that data was added to the billing period."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lets other tables add a foreign key from one of their columns to BillingPeriodRun.GUID; a
    ''' fresh instance supplies the target table and key names.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As System.Data.DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
        Dim chl As New Schema.BillingPeriodRun
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, chl.TableName, p_GUIDFieldToRelate, chl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Describes a link to this table keyed on GUID, with Creation_Date as the only related column
    ''' listed.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim tc As New BillingPeriodRun
        Return New Utilities.DBField.SchemaRelationship(tc, Fields.GUID.ToString, {Fields.Creation_Date.ToString})
    End Function

End Class

#End Region

End Namespace
