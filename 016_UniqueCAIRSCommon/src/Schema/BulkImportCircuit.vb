' Describes the staging table that holds circuit rows waiting to be bulk imported: its column
' definitions, a unique constraint, foreign keys, indexes, a schema change entry and meta-export
' relationships. Every column name comes from the Fields enum through ToString or Fn, so the enum,
' GetFields and each constraint and index stay matched by name. DBFields builds the column
' collection on first read and caches it in m_DbFields; the default indexer reads through that
' cache. BulkImportBase_CrossConnect supplies the cross-connect columns, keys and indexes, called
' at matching points in GetFields, CreateForeignKeyConstraints and CreateIndexes. The DataSet
' methods look up a table named TableName in dsNew, so that table must already be there.
Namespace Schema
Partial Public Class BulkImportCircuit
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema, IClsAccountUserSchema

    ''' <summary>
    ''' Each member's name is used as its column name through ToString, so renaming a member renames
    ''' the column in every definition, constraint, index and interface property below. The
    ''' cross-connect columns are not listed here because BulkImportBase_CrossConnect adds them by
    ''' its own names.
    ''' </summary>
    Public Enum Fields
        GUID

        '// Import Information
        Import_Status
        Import_Process_Notes

        '// Customer Circuit Fields
        Circuit_Name
        CircuitTypeGUID
        Circuit_Description
        Default_Needed_Paths
        Trouble_Restoration_Priority
        Bandwidth
        Official
        Circuit_Misc_1
        Circuit_Misc_2
        Circuit_Misc_3
        Circuit_Misc_4
        Circuit_Misc_5
        Circuit_Misc_6
        Circuit_Misc_7
        Circuit_Misc_8
        Circuit_Misc_9
        Circuit_Misc_10
        Circuit_Misc_11
        Circuit_Misc_12
        Circuit_Misc_13
        Circuit_Misc_14
        Circuit_Misc_15
        Circuit_Misc_16
        Circuit_Misc_17
        Circuit_Misc_18
        Circuit_Misc_19
        Circuit_Misc_20
        Circuit_Misc_21
        Circuit_Misc_22
        Circuit_Misc_23
        Circuit_Misc_24
        Circuit_Misc_25
        Circuit_Misc_26
        Circuit_Misc_27
        Circuit_Misc_28
        Circuit_Misc_29
        Circuit_Misc_30
        Circuit_Misc_31
        Circuit_Misc_32
        Circuit_Misc_33
        Circuit_Misc_34
        Circuit_Misc_35
        Circuit_Misc_36
        Circuit_Misc_37
        Circuit_Misc_38
        Circuit_Misc_39
        Circuit_Misc_40

        '// Customer Circuit Segment Fields
        Notes
        SiteGUID
        OrganizationGUID
        SubscriberGUID
        CustomerCodeGUID
        AccountGUID
        Billing_Start_Date
        Billing_End_Date
        Segment_Number
        Local_Circuit_ID
        Segment_Description
        DB_Gain
        Segment_Miscellaneous_1
        Segment_Miscellaneous_2
        Segment_Miscellaneous_3
        Segment_Miscellaneous_4
        Segment_Miscellaneous_5

        BulkImportProjectGUID
        BulkImportFileGUID
        ImportedRecordGUID
    End Enum

    ''' <summary>
    ''' Serves as the data definition's table-or-view name, and every DBField, constraint and index
    ''' in this class is keyed to it.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds the full column list in a fixed order and stores it in m_DbFields before returning
    ''' it. The only caller shown is DBFields, which uses it to fill its cache. The third
    ''' constructor argument is True only for GUID, Import_Status and BulkImportProjectGUID. Every
    ''' other column passes False, and every column uses DbFieldDefault.NewRecord except GUID.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        '// Import Information
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' The dropdown is driven by the BulkImportFile.ImportStatus enum, so the allowed status
        ' values are that enum's members, stored in a Byte column.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.NewRecord, , , , "Provides information about the import status of the current record.", , New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportFile.ImportStatus))))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , Utilities.DbFieldDefault.NewRecord, , , , "Notes related to the import of this record, including failure details, if any."))

        '// Customer Circuit Fields
        Dim RefCircuit As New Circuit
        ' The maximum length is read from the Circuit schema's own Circuit_Name field through its
        ' default indexer, so this column keeps the target table's limit instead of hard-coding a
        ' number.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Name.ToString, False, GetType(String), RefCircuit(Circuit.Fields.Circuit_Name).MaxLength, Utilities.DbFieldDefault.NewRecord, , , , "The name of the circuit to import."))
        ' Links to CircuitType through its GUID relationship. The trailing True is passed here and
        ' on CustomerCodeGUID, and no other column passes it.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.CircuitTypeGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, CircuitType.GUIDRelationship, , , "Identifies the Circuit Type.", , , True))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Description.ToString, False, GetType(String), , Utilities.DbFieldDefault.NewRecord, , , , "Provides a Description of the selected Circuit."))
        ' Int16 limits the value to the range -32768 to 32767.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Default_Needed_Paths.ToString, False, GetType(Int16), , Utilities.DbFieldDefault.NewRecord, , , , "Provides data regarding the Default Needed Paths."))
        ' Fixed lengths of 5 and 10 characters here and on Bandwidth, unlike the 50-character
        ' limit on the Misc columns.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Trouble_Restoration_Priority.ToString, False, GetType(String), 5, Utilities.DbFieldDefault.NewRecord, , , , "Provides data regarding the Trouble Restoration Priority."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Bandwidth.ToString, False, GetType(String), 10, Utilities.DbFieldDefault.NewRecord, , , , "The bandwidth of the circuit."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Official.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.NewRecord, , , , "Indicate whether the circuit is official or unofficial for billing purposes."))
        ' Circuit_Misc_1 through Circuit_Misc_40 are identical 50-character string columns that
        ' differ only by name, so adding or removing one means changing both the enum and this
        ' list.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_1.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_2.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_3.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_4.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_5.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_6.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_7.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_8.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_9.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_10.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_11.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_12.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_13.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_14.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_15.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_16.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_17.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_18.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_19.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_20.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_21.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_22.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_23.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_24.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_25.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_26.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_27.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_28.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_29.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_30.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_31.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_32.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_33.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_34.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_35.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_36.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_37.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_38.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_39.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Circuit_Misc_40.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord, , , , "Allows user to input note information."))

        '// Customer Circuit Segment Fields
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Notes.ToString, False, GetType(String), , Utilities.DbFieldDefault.NewRecord, , , , "Allows the User to enter notes."))
        ' Site relationship built with Nothing and False as arguments, and no dropdown manager,
        ' unlike the organization and account columns that follow.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, Site.GUIDRelationship(Nothing, False), , , "Reference to Site."))
        ' The organization dropdown receives this schema instance, and the customer-code dropdown
        ' and its relationship filter below read the OrganizationGUID column by name.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, OrgData.GUIDRelationship("Organization_Name"), , , "The organization related to the imported record.", , New SetMain.DropdownOrganization(Me)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, SubscriberMain.GUIDRelationship, , , "The subscriber related to the imported record."))
        ' The customer-code dropdown is given the organization, site and customer-code column
        ' names. The relationship filter of type RelatedBulkImportOrgGUID is handed the
        ' OrganizationGUID column name, so available choices depend on the organization already
        ' set on the same row.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, BillingCustomerCode.GUIDRelationship, , , "The customer code reference related to the imported record.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New Utilities.DBField.SchemaRelationshipFilter(Utilities.DBField.SchemaRelationshipFilter.FilterType.RelatedBulkImportOrgGUID, {Me.Fn(Fields.OrganizationGUID)})))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, BillingAccount.GUIDRelationship(True), , , "The account related to the imported record.", , New SetMain.DropdownAccountNumber(Me)))
        ' Billing_Start_Date and Billing_End_Date are separate Date columns, and nothing in this
        ' schema makes the start fall before the end.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), , Utilities.DbFieldDefault.NewRecord, , , , "The date that the customer code or account starts being billed for charges related to the billed assignment."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), , Utilities.DbFieldDefault.NewRecord, , , , "The date that the customer code or account stops being billed for charges related to the billed assignment."))

        '// Customer Circuit Segment A/Z side cross connect fields
        Dim BaseXC As New BulkImportBase_CrossConnect()
        BaseXC.AddDbFields(m_DbFields, Me.TableName, Fn(Fields.SiteGUID))


        ' Segment_Number is an Int16, while DB_Gain further down is an Int64. None of the segment
        ' columns passes a description.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Number.ToString, False, GetType(Int16), , Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Local_Circuit_ID.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Description.ToString, False, GetType(String), , Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.DB_Gain.ToString, False, GetType(Int64), , Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Miscellaneous_1.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Miscellaneous_2.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Miscellaneous_3.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Miscellaneous_4.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Segment_Miscellaneous_5.ToString, False, GetType(String), 50, Utilities.DbFieldDefault.NewRecord))

        ' The one reference column defined as True alongside GUID and Import_Status.
        ' CreateForeignKeyConstraints ties it to BulkImportProject with cascading rules.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, , , , "Reference to the bulk import project."))
        ' BulkImportFileGUID and ImportedRecordGUID get no DataSet foreign key in
        ' CreateForeignKeyConstraints. Their links are declared only in GetMetaProperties.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, , , , "Optional reference to the import file that includes this record, if this data was imported from a file."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.NewRecord, , , , "Reference to the standard set record that was created, if this record was imported successfully."))

        ' Returns the same collection just stored in m_DbFields, so the caller and the cache share
        ' one instance.
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy cache: the first read calls GetFields, and later reads return the stored collection. Fn
    ''' uses only the enum name and TableName, not DBFields, so calling Fn inside GetFields does not
    ''' re-enter this property.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Puts a unique constraint on GUID alone, so two staging rows can never share a GUID, while
    ''' other columns such as Circuit_Name may repeat.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'UNIQUE
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Rules are System.Data.Rule values for delete and update. Cascade on the project means
    ''' deleting or rekeying a project removes or rekeys its staging rows. SetNull on the billing
    ''' and organization links clears the column instead of dropping the row. None on Site leaves
    ''' staging rows untouched.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        '// relate to parent Bulk Import Project GUID
        BulkImportProject.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.BulkImportProjectGUID), Data.Rule.Cascade, Data.Rule.Cascade)

        '// Relate to Site
        Site.RelateToSiteGuid(dsNew, Me.TableName, Me.Fn(Fields.SiteGUID), Data.Rule.None, Data.Rule.None)

        ' The cross-connect foreign keys are created by the same helper class that added their
        ' columns in GetFields, so both sides use its column names.
        Dim BaseXC As New BulkImportBase_CrossConnect
        BaseXC.CreateForeignKeyConstraints(dsNew, Me.TableName)

        '// Relate to Assoc CustomerCodeGUID
        BillingCustomerCode.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CustomerCodeGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        '// Relate to OrganizationGUID
        OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Me.Fn(Fields.OrganizationGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        '// Relate to AccountGUID 
        BillingAccount.RelateToBillingAccount(dsNew, Me.TableName, Me.Fn(Fields.AccountGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        '// Relate to SubscriberGUID 
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Me.Fn(Fields.SubscriberGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        '// circuittype: Reference to the circuit type, if it has been mapped to a value. Can then be checked for requiring particular info
        CircuitType.RelateToCircuitTypeGUID(dsNew, Me.TableName, Me.Fn(Fields.CircuitTypeGUID))
    End Sub

    ''' <summary>
    ''' All indexes here are non-unique. The composite on Circuit_Name plus BulkImportProjectGUID
    ''' speeds finding a circuit name within one project, while still allowing the same name on
    ''' several rows.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        '// Create Index for the table
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.ImportedRecordGUID))
        '// Create Index for the table
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.BulkImportProjectGUID))
        '// Create Index for the table
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.Circuit_Name), Me.Fn(Fields.BulkImportProjectGUID))
        '// Create Index for the table - Segment_SiteGUID
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.SiteGUID))

        ' Cross-connect indexes are delegated in the same position as in the other two schema
        ' methods, after the site index and before the billing and organization indexes.
        Dim BaseXC As New BulkImportBase_CrossConnect
        BaseXC.CreateIndexes(dsNew, Me.TableName)

        ' Indexes every GUID column that CreateForeignKeyConstraints relates with SetNull rules,
        ' so lookups by those parent keys do not scan the table. CircuitTypeGUID is related but
        ' not indexed here.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.CustomerCodeGUID))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.OrganizationGUID))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.AccountGUID))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.SubscriberGUID))
    End Sub

    ''' <summary>
    ''' Reports one schema change: the column SystemDataChangeGUID recorded as deleted, stamped with
    ''' a fixed DateTime. Further changes would be appended to this list.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim list As New List(Of Utility.ChangeSchemaItem)
        list.Add(Utility.ChangeSchemaItem.DeletedField("SystemDataChangeGUID", New DateTime(2021, 11, 16)))
        Return list
    End Function

#Region " Meta Import/Export "

    ''' <summary>
    ''' Gives the meta import/export layer its action classes and extra relationships by target
    ''' table name. These add to the DataSet foreign keys and cover ImportedRecordGUID and
    ''' BulkImportFileGUID, which have none there.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim res As New Meta.DBSchema.MetaSchemaProperties
        res.ActionClass.Add("BulkImportProject")
        res.ActionClass.Add("BulkImportFile")

        res.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Me.Fn(BulkImportCircuit.Fields.ImportedRecordGUID), "StandardSetDevice"))
        res.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Me.Fn(BulkImportCircuit.Fields.BulkImportFileGUID), "BulkImportFile"))
        res.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Me.Fn(BulkImportCircuit.Fields.OrganizationGUID), "OrgData"))
        res.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Me.Fn(BulkImportCircuit.Fields.SiteGUID), "Site"))
        res.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Me.Fn(BulkImportCircuit.Fields.SubscriberGUID), "SubscriberMain"))

        Return res
    End Function

#End Region


#Region " Shortcuts "

    ''' <summary>
    ''' Maps an enum member to its column name. For example, Fn(Fields.SiteGUID) gives "SiteGUID",
    ''' and Fn(Fields.SiteGUID, True) gives TableName followed by ".SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As BulkImportCircuit.Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim sName As String = WhichField.ToString
            If IncludeTableInName Then sName = Me.TableName & "." & sName
            Return sName
        End Get
    End Property

    ''' <summary>
    ''' Default indexer, so schema(Fields.Bandwidth) returns that DBField. It reads DBFields, so the
    ''' first use builds the collection, and it finds the field by the member's ToString name.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BulkImportCircuit.Fields) As Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

#End Region
    ''' <summary>
    ''' A fixed text returned for every instance.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    ''' <summary>
    ''' Always True, so this table is reported as visible to users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Private implementation that returns the same name as the public TableName, so both
    ''' interfaces agree on one table.
    ''' </summary>
    Private ReadOnly Property IClsAccountUserSchema_TableName As String Implements IClsAccountUserSchema.TableName
        Get
            Return Me.TableName
        End Get
    End Property

    ''' <summary>
    ''' The IClsAccountUserSchema properties map the interface's account, organization, site and
    ''' subscriber keys to this table's column names through Fn. They are unqualified names, without
    ''' the table prefix.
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
