' Describes the columns of the imported vendor call record table and builds its DataSet
' constraints, relations and indexes from that description. The Fields enum names every column,
' and Fn turns a member into the column name string, so GetFields, the constraint, relation and
' index methods and the indexer all key off the enum rather than literal text. DBFields builds the
' column collection once on first read and keeps it in m_DbFields; the default indexer looks
' fields up through it by name. The three DataSet methods take a DataSet that already holds a
' table named TableName and add the key, relations and indexes to it.
Imports System.Configuration.ConfigurationManager
Imports Unique.Meta
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class VendorImportedCallRecord
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition


    ''' <summary>
    ''' Each member's ToString is used as the column name by Fn, GetFields and the indexer, so
    ''' renaming a member renames the column everywhere in this class and breaks lookups by the old
    ''' name.
    ''' </summary>
    Public Enum Fields
        GUID
        SiteGUID
        SubscriberGUID
        OrganizationGUID

        CustomerCodeGUID

        BillingAccountGUID
        BillingFundedProgramGUID
        FundedAccountAssocGUID

        VendorInvoiceFileGUID

        BillingRunGUID
        Call_Date_and_Time
        Extension
        Item_Type
        Commercial_Number
        Call_Type
        Auth_Code
        Country
        State
        City
        Called_Number
        Duration_In_Seconds
        Data_Usage_In_KB
        Cost
        CurrencyExchangeRateDetailGUID
        Foreign_Currency
        Tariff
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
    End Enum




    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, so changes a caller makes to the result are
    ''' not seen by later calls.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim Schema = New MetaSchemaProperties
        'NOTE:  This schema is also used to activate/deactivate the add new vendor import menu item
        Schema.ActionClass.Add("Vendor")
        Schema.ActionClass.Add("VendorInvoice") 'Added for the payment summary report.
        ' Together with the two entries above, this gives three action classes.
        Schema.ActionClass.Add("ActiveCalls")
        ' Links the Extension text column to BilledAssignment's Item_Number_or_Name column, so
        ' rows match by the extension string rather than by a GUID; this link lives only in the
        ' meta properties and is not one of the DataSet relations made in
        ' CreateForeignKeyConstraints.
        Schema.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Extension), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
        Return Schema
    End Function
#Region "Table Name"

    '----------------------------------------------------------------
    '   Writes the name of the table in a string
    '----------------------------------------------------------------
    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            ' TblName is the single source of the table name for every field, constraint, relation
            ' and index built here.
            Return TblName
        End Get
    End Property

#End Region
#Region "Table Fields"

    ''' <summary>
    ''' Stays Nothing until DBFields is first read; after that it holds the collection GetFields
    ''' built.
    ''' </summary>
    Private m_DbFields As Unique.Utilities.DBFieldCollection

    '----------------------------------------------------------------
    '   Contains the data definitions for each field
    '----------------------------------------------------------------
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get

            ' Builds on first read only; every later read, including each use of the indexer,
            ' returns the same collection object.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Assigns m_DbFields itself as well as returning it, so a direct call replaces the cached
    ''' collection with a fresh one. Arguments to each DBField are table, column name, a flag, .NET
    ''' type, size, default kind and description; size is 0 for non-string columns and 40 or 255 for
    ''' strings.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        m_DbFields = New Unique.Utilities.DBFieldCollection

        ' The row key: the only column given no default kind and no description.
        ' CreateTableConstraints makes it unique.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the Site associated with the Billing Account Code."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the subscriber."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the Organization."))

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Relates to the customer code"))

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.BillingAccountGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the account."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.BillingFundedProgramGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the funded program."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Identifies the account associated to the funded program."))
        ' Of the ten reference GUIDs that CreateForeignKeyConstraints relates to other tables,
        ' only this one carries True in the flag position, matching the row key and the core call
        ' columns below.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.VendorInvoiceFileGUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Relates to the file that this call record was imported from."))

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.BillingRunGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Relates to the billing run that this call record is billed in when using Dynamic Billing."))
        ' Flag values run True for GUID, VendorInvoiceFileGUID, Call_Date_and_Time, Extension,
        ' Call_Type, Duration_In_Seconds, Data_Usage_In_KB and Cost, and False for every other
        ' column.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Call_Date_and_Time.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Date and Time of the Call Record selected."))
        ' Extension is 40 characters, the same width as Commercial_Number and Called_Number;
        ' GetMetaProperties links this column to BilledAssignment by value.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Extension.ToString, True, GetType(System.String), 40, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Extension associated with the Call Record selected."))
        ' Item_Type is a Byte, so values range 0 to 255, and it defaults to Zero rather than the
        ' scope GUID default most columns use.
        Dim DbItemType = New Unique.Utilities.DBField(TableName, Fields.Item_Type.ToString, False, GetType(Byte), 0, DbFieldDefault.Zero, , , , "The type of item that is responsible for the Call Record.")
        ' The dropdown is built from the BilledAssignment.ItemType enum, so the byte stored here
        ' is read against that enum's members; changing that enum changes what existing values
        ' display as.
        DbItemType.DropdownManager = New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignment.ItemType))
        m_DbFields.Add(DbItemType)
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Commercial_Number.ToString, False, GetType(System.String), 40, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "If imported from a commercial number in Vendor Invoice Import, then this is the original commercial number."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Call_Type.ToString, True, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Call Type for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Auth_Code.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Auth Code for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Country.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Country for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.State.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the State for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.City.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the City for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Called_Number.ToString, False, GetType(System.String), 40, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Provides the Called Number for the Call Record selected."))
        ' The three numeric measures use DbFieldDefault.DefineValue, while the text and GUID
        ' columns around them use TableOrDefineFilteringScopeGUID.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Duration_In_Seconds.ToString, True, GetType(System.Int64), 0, DbFieldDefault.DefineValue, , , , "Provides the Duration in Seconds for the Call Record selected."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Data_Usage_In_KB.ToString, True, GetType(System.Double), 0, DbFieldDefault.DefineValue, , , , "Provides the Duration in Seconds for the Call Record selected."))
        ' Cost is Decimal, keeping exact currency amounts, while Data_Usage_In_KB above is Double.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Cost.ToString, True, GetType(System.Decimal), 0, DbFieldDefault.DefineValue, , , , "Provides the Cost for the Call Record selected."))

        ' Pairs with Foreign_Currency below: when a cost came from a foreign currency, this points
        ' at the exchange rate detail used and Foreign_Currency keeps the unconverted amount.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "If the cost is a foreign currency, this is the foreign currency conversion that was used."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Foreign_Currency.ToString, False, GetType(System.Decimal), 0, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "The value of the foreign currency, if any."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Tariff.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))
        ' The ten miscellaneous columns are all 255-character strings with False flags and
        ' identical descriptions, extra vendor data with no link to other tables.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_1.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_2.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_3.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_4.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_5.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_6.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_7.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_8.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_9.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Vendor_Call_Miscellaneous_10.ToString, False, GetType(System.String), 255, Unique.Utilities.DbFieldDefault.TableOrDefineFilteringScopeGUID, , , , "Extra information related to the call record."))

        ' Returns the same instance already stored in m_DbFields.
        Return m_DbFields
    End Function

    ''' <summary>
    ''' The GUID column is the only unique constraint. dsNew.Tables(TableName) returns Nothing when
    ''' the DataSet has no table of that name, so the table must be added to dsNew before this runs.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub


    ''' <summary>
    ''' Each call hands the related table's helper this table and one reference column; ten
    ''' relations in all, one for each reference GUID column.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
        BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID))
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID))
        BillingFundedProgram.RelateToGUID(dsNew, TableName, Fn(Fields.BillingFundedProgramGUID))
        BillingFundedProgramAccountAssoc.RelateToGUID(dsNew, TableName, Fn(Fields.FundedAccountAssocGUID))
        VendorInvoiceImportFile.RelateToGuid(dsNew, TableName, Fn(Fields.VendorInvoiceFileGUID))
        ' The billing run relation alone passes explicit rules, Rule.SetNull twice; under the
        ' System.Data meaning of SetNull, a change to the parent key sets BillingRunGUID to DBNull
        ' in matching rows instead of cascading or blocking.
        BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
        CurrencyExchangeRateDetail.RelateToGUID(dsNew, TableName, Fn(Fields.CurrencyExchangeRateDetailGUID))
    End Sub
    ''' <summary>
    ''' Adds non-unique indexes on nine reference columns: every column related in
    ''' CreateForeignKeyConstraints except FundedAccountAssocGUID. As with the constraint method,
    ''' the table must already be in dsNew.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingAccountGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingFundedProgramGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorInvoiceFileGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingRunGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CurrencyExchangeRateDetailGUID))
    End Sub

#End Region
#Region "Indexer"

    ''' <summary>
    ''' Lets a caller write record(Fields.Cost) to get that column's DBField; the enum member's name
    ''' is the key, and the first use builds the collection through DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

#End Region
#Region "Fully Qualify Field"

    '--------------------------------------------------------------------
    ' Name:			FN
    ' Inputs:		CFF(ClsFieldName)
    '               CTN(Optional bool switch) True will produce a fully qualified field that includes the table name
    ' Returns:		CSTR
    ' Description:	Function that fully qualifies a field with the table name
    '---------------------------------------------------------------------
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get

            'Add the field name
            Fn = WhichField.ToString

            'If they want to fully qualiy and include the table in the name
            If IncludeTableInName Then

                'Add the table name
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property
#End Region
#Region " Table Description "

    Public ReadOnly Property Description As String
        Get
            ' A fixed string is returned; nothing in the class varies it.
            Return "Enter table description"

        End Get
    End Property

#End Region
#Region " Visible To User "
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Fixed at True for every instance; no field or argument changes it.
            Return True

        End Get
    End Property

#End Region

End Class
End Namespace
