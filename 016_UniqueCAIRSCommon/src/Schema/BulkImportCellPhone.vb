' Describes the storage table that holds cell phone records staged by a bulk import, before they
' become real records. The table is described in four ways: a column list, custom relationships,
' DataSet constraints and foreign keys, and indexes. Every column name comes from the Fields enum
' through Fn, so enum member names and database column names must stay identical. The column
' collection is built lazily on the first DBFields read and cached in m_DbFields. The constraint,
' foreign key and index methods each work on a DataSet that must already contain a table named
' TblName.
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema
Imports Unique.Meta.Db.MetaDbUtility

Namespace Schema
    ''' <summary>
    ''' Holds the schema metadata for one table. It implements the account-user interface so shared
    ''' code can find its organization, site, account and subscriber columns.
    ''' </summary>
    Public Class BulkImportCellPhone

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsAccountUserSchema
        Implements IClsChangedSchema

#Region "Table Constants"
        ''' <summary>
        ''' The single source of the table name; TableName, Fn with a table prefix, and every
        ''' DBField and constraint below go through it.
        ''' </summary>
        Public Const TblName As String = "BulkImportCellPhone"
#End Region

#Region "GUI Name"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region "Field Names Enum"
        ''' <summary>
        ''' Each member's ToString is used as the column name. Each member needs a matching DBField
        ''' added in GetFields, because the default indexer looks fields up by that name.
        ''' </summary>
        Public Enum Fields
            GUID
            ''' <summary>
            ''' The square brackets only escape the identifier; ToString still yields Import_Status.
            ''' </summary>
            [Import_Status]
            [Import_Process_Notes]
            Telephone_Number
            SiteGUID
            CellPhoneTypeGUID
            Sim_Number
            PIN_Number
            Vendor
            Service_Provider
            Publishing_Option
            OrganizationGUID
            SubscriberGUID
            CustomerCodeGUID
            AccountGUID
            Billing_Start_Date
            Billing_End_Date
            End_User
            Job_Title
            Order_Number
            Purchase_Order_Number
            Cell_Phone_Install_Date
            Purchase_Tracking_Number
            Tariff
            Cell_Misc_1
            Cell_Misc_2
            Cell_Misc_3
            Cell_Misc_4
            Cell_Misc_5
            Cell_Misc_6
            Cell_Misc_7
            Cell_Misc_8
            Cell_Misc_9
            Cell_Misc_10
            Cell_Misc_11
            Cell_Misc_12
            Cell_Misc_13
            Cell_Misc_14
            Cell_Misc_15
            Cell_Date_1
            Cell_Date_2
            Cell_Date_3
            Cell_Date_4
            Cell_Date_5
            BulkImportProjectGUID
            BulkImportFileGUID
            ImportedRecordGUID
        End Enum
#End Region

        ''' <summary>
        ''' Reports structural changes for the schema updater. The removed column is written as a
        ''' literal because it is no longer a member of Fields, so Fn cannot produce its name.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lst As New List(Of ChangeSchemaItem)

            lst.Add(ChangeSchemaItem.DeletedField("SystemDataChangeGUID", New Date(2021, 11, 16)))
            Return lst
        End Function

        ''' <summary>
        ''' ActionClass names the classes tied to this table. The two custom relationships cover
        ''' ImportedRecordGUID and BulkImportFileGUID, which are GUID references that
        ''' CreateForeignKeyConstraints does not turn into DataSet relations.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("CellPhone")
            props.ActionClass.Add("BulkImportProject")
            props.ActionClass.Add("BulkImportFile")
            ' ImportedRecordGUID points at CellPhoneMain, the record the import produced, and
            ' stays empty until the row is imported successfully.
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.ImportedRecordGUID), "CellPhoneMain"))
            props.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BulkImportFileGUID), "BulkImportFile"))
            Return props
        End Function

#Region "Table Fields"
        ''' <summary>
        ''' Cache filled by GetFields. GetFields replaces it on every call, but DBFields calls
        ''' GetFields only while the cache is Nothing, so the collection is built once per instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                ' Uses a new-Guid default, so staged rows need not supply an identifier.
                ' CreateTableConstraints makes the column unique.
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
                ' Stored as a Byte. Its dropdown is built from the ImportStatus enum type declared
                ' for BulkImportFile, so the stored numbers follow that enum's values.
                .Add(New DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), , DbFieldDefault.NoDefault, , , , "Provides information about the import status of the current record.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BulkImportFile.ImportStatus))))
                .Add(New DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , DbFieldDefault.NoDefault, , , , "Notes related to the import of this record, including failure details, if any."))
                ' Capped at 40 characters. The index on Telephone_Number plus
                ' BulkImportProjectGUID in CreateIndexes supports lookups of a number within one
                ' project.
                .Add(New DBField(TableName, Fields.Telephone_Number.ToString, True, GetType(String), 40, DbFieldDefault.NoDefault, , , , "The telephone number for this cell phone."))
                ' The only optional reference that CreateForeignKeyConstraints enforces with
                ' Rule.None instead of SetNull.
                .Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, Site.GUIDRelationship(Nothing, False), , , "The site related to this cell phone."))
                ' The references to cell phone type, vendor and service provider get relationship
                ' metadata here but no DataSet foreign key in CreateForeignKeyConstraints.
                .Add(New DBField(TableName, Fields.CellPhoneTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, CellPhoneType.GUIDRelationship(), , , "A reference to the type of cell phone.", , , True))
                .Add(New DBField(TableName, Fields.Sim_Number.ToString, False, GetType(String), , DbFieldDefault.NoDefault, , , , "Number from SIM Card."))
                .Add(New DBField(TableName, Fields.PIN_Number.ToString, False, GetType(String), , DbFieldDefault.NoDefault, , , , "PIN Number for this phone."))
                ' The name says Vendor, but the column holds a GUID that references the vendor
                ' table through Vendor.GUIDRelationship.
                .Add(New DBField(TableName, Fields.Vendor.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, Vendor.GUIDRelationship(), , , "Reference to phone vendor.", , , True))
                .Add(New DBField(TableName, Fields.Service_Provider.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, ServiceProvider.GUIDRelationship(), , , "The name of the cell phone service provider.", , , True))
                ' Reuses the publish-status dropdown defined for DirectoryLine, so the Byte values
                ' follow that list.
                .Add(New DBField(TableName, Fields.Publishing_Option.ToString, False, GetType(Byte), , DbFieldDefault.NoDefault, , , , "The publishing option for this number.", , DirectoryLine.PublishStatusDropDown()))
                ' The dropdown is given this schema instance so it can work with this table's own
                ' fields.
                .Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, OrgData.GUIDRelationship("Organization_Name"), , , "The organization related to the imported record.", , New SetMain.DropdownOrganization(Me)))
                .Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, SubscriberMain.GUIDRelationship(Nothing), , , "The subscriber related to the imported record."))
                ' The dropdown receives the organization, site and customer code column names. The
                ' row filter is keyed on OrganizationGUID, so the offered customer codes depend on
                ' the organization already set on the same row.
                .Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, BillingCustomerCode.GUIDRelationship(), , , "The customer code reference related to the imported record.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.FilterRow, {Fn(Fields.OrganizationGUID)})))
                ' The account reference is also exposed as FnBillingAccountGUID for
                ' IClsAccountUserSchema consumers.
                .Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, BillingAccount.GUIDRelationship(True, Nothing), , , "The account related to the imported record.", , New SetMain.DropdownAccountNumber(Me)))
                ' The start and end dates are independent optional columns; nothing in this class
                ' checks that the end date follows the start date.
                .Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "The date that the customer code or account starts being billed for charges related to the billed assignment."))
                .Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "The date that the customer code or account stops being billed for charges related to the billed assignment."))
                .Add(New DBField(TableName, Fields.End_User.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "This is the name of the person who will be using this cellular device, probably to make calls or send text messages and maybe even read email. I don't really know, I guess you could put whatever you want here since it is just a text field."))
                .Add(New DBField(TableName, Fields.Job_Title.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "The job title of the person that uses this cell phone."))
                .Add(New DBField(TableName, Fields.Order_Number.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "Order number used to acquire this cell phone."))
                .Add(New DBField(TableName, Fields.Purchase_Order_Number.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "Purchase Order Number for acquisition of this cell phone."))
                .Add(New DBField(TableName, Fields.Cell_Phone_Install_Date.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "The install date of the cell phone.  This date was added in the 19200 release, and is filled out automatically when a new cell phone is created."))
                .Add(New DBField(TableName, Fields.Purchase_Tracking_Number.ToString, False, GetType(String), 255, DbFieldDefault.NoDefault, , , , "The tracking number that relates to the purchase of the device."))
                .Add(New DBField(TableName, Fields.Tariff.ToString, False, GetType(String), 255, DbFieldDefault.NoDefault, , , , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))
                ' Cell_Misc_1 to Cell_Misc_15 are identical 50-character free-text columns, and
                ' Cell_Date_1 to Cell_Date_5 are matching free date columns.
                .Add(New DBField(TableName, Fields.Cell_Misc_1.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_2.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_3.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_4.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_5.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_6.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_7.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_8.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_9.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_11.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_12.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_13.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_14.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Misc_15.ToString, False, GetType(String), 50, DbFieldDefault.NoDefault, , , , "An extra field for user defined data."))
                .Add(New DBField(TableName, Fields.Cell_Date_1.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "An extra field for user defined dates."))
                .Add(New DBField(TableName, Fields.Cell_Date_2.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "An extra field for user defined dates."))
                .Add(New DBField(TableName, Fields.Cell_Date_3.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "An extra field for user defined dates."))
                .Add(New DBField(TableName, Fields.Cell_Date_4.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "An extra field for user defined dates."))
                .Add(New DBField(TableName, Fields.Cell_Date_5.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, , , , "An extra field for user defined dates."))
                ' The owning project. It is the only reference tied with Cascade rules in
                ' CreateForeignKeyConstraints, so removing a project removes its staged rows.
                .Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Reference to the Bulk import project."))
                ' Declared only as a custom relationship in GetMetaProperties, since rows may be
                ' staged without a file.
                .Add(New DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Optional reference to the import file that includes this record, if this data was imported from a file."))
                .Add(New DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Reference to the record that was created, if this record was imported successfully."))
            End With
            ' Returns the same object just stored in m_DbFields, so DBFields and GetFields share
            ' one collection.
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Lazy accessor used by the default indexer. The first read triggers GetFields, and later
        ''' reads return the cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "Create Constraints, Indexes etc"
        ''' <summary>
        ''' Requires dsNew to already contain the table. DataTableCollection returns Nothing for an
        ''' unknown name, and that Nothing would be passed on to ADOMod.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Each call ties one column to its parent table with two Rule arguments. Cascade makes
        ''' changes to a project reach its staged rows, and SetNull clears the customer code,
        ''' organization, account or subscriber reference instead of removing the row. For Site,
        ''' Rule.None takes no action on related rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
            BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)

        End Sub

        ''' <summary>
        ''' All indexes are non-unique, so the same telephone number can be staged more than once
        ''' within a project. The remaining single-column indexes cover the GUID reference columns.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ImportedRecordGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BulkImportProjectGUID)})
            ' The composite index lists Telephone_Number first, so it serves searches by number,
            ' with or without a project filter.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Telephone_Number), Fn(Fields.BulkImportProjectGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SiteGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CustomerCodeGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.OrganizationGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.AccountGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SubscriberGUID)})
        End Sub
#End Region

#Region "Helper Functions"
        ''' <summary>
        ''' Default indexer, so schema(Fields.SiteGUID) returns that column's DBField. Going through
        ''' DBFields builds the collection on first use.
        ''' </summary>
        Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Turns an enum member into a column name. For example, Fn(Fields.SiteGUID) gives
        ''' "SiteGUID", and Fn(Fields.SiteGUID, True) gives "BulkImportCellPhone.SiteGUID" for use
        ''' in joined queries.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strField As String = WhichField.ToString
                If IncludeTableInName Then
                    strField = TableName & "." & strField
                End If
                Return strField
            End Get
        End Property
#End Region

        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Private interface implementation, reachable only through IClsAccountUserSchema. It
        ''' returns the same name as the public TableName.
        ''' </summary>
        Private ReadOnly Property TableName_Account As String Implements IClsAccountUserSchema.TableName
            Get
                Return TableName
            End Get
        End Property

        ''' <summary>
        ''' This and the following three properties give account-user consumers unprefixed column
        ''' names built by Fn. Renaming the enum members changes what they return.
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

    End Class

End Namespace
