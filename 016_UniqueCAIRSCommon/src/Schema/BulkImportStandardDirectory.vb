' Defines the database schema for two bulk-import tables: one holds one row per imported standard
' directory record, and the other holds default values shared by a bulk import project. Each class
' builds its field list only once, the first time DBFields is read. That list, together with the
' column names from Fn, drives the unique constraints, foreign keys and indexes that the class
' adds to a new DataSet. The record table hands its cross-connect columns, foreign keys and
' indexes to BulkImportBase_CrossConnect at the same point in each of those steps. The defaults
' table allows at most one row per project, because its project reference has a unique constraint.
Imports Unique.Meta
Imports Unique.Utilities
Imports System.IO
Imports Infragistics
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Schema.SetMain


Namespace Schema

    Partial Public Class BulkImportStandardDirectory
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        Implements IClsAccountUserSchema

        ''' <summary>
        ''' Returns a new, empty list, so this table reports no schema change items to whoever asks
        ''' for pending changes.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changeList As New List(Of Utility.ChangeSchemaItem)

            Return changeList
        End Function

        ''' <summary>
        ''' Builds fresh metadata on each call, naming the two action classes that work with this
        ''' table and declaring three GUID relationships that exist only as metadata.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchemaProperties As New DBSchema.MetaSchemaProperties : With SchemaProperties

                .ActionClass.Add("BulkImportProject")
                .ActionClass.Add("BulkImportFile")

                '---Create custom relationships
                .CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Fn(Fields.SystemDataChangeGUID), "SystemDataChange"))
                ' Links a successfully imported row to the StandardSetDevice record it created.
                ' Like the other two custom relationships, this column is not related by this
                ' class's own CreateForeignKeyConstraints.
                .CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Fn(Fields.ImportedRecordGUID), "StandardSetDevice"))
                .CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewToGUID(Me.TableName, Fn(Fields.BulkImportFileGUID), "BulkImportFile"))

            End With : Return SchemaProperties
        End Function

        ''' <summary>
        ''' Every DBField, constraint and index in this class takes its table name from here, and so
        ''' does Fn when it qualifies a column name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list in the order added and assigns it straight to the cache field, so
        ''' calling it again replaces the cached collection. The third argument is True only for
        ''' GUID, Import_Status and BulkImportProjectGUID.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            '*************************************************************
            'Purpose: Returns a collection object containing all of the
            '    Field objects used to create the table in an MS Access
            '    database and also the methods of the object.

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Status is stored as a Byte, and its dropdown choices come from the ImportStatus enum
            ' type rather than from a related table.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Status.ToString, True, GetType(Byte), , DbFieldDefault.Force,,,, "Provides information about the import status of the current record.", False, New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BulkImportFile.ImportStatus))))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , DbFieldDefault.Force,,,, "Notes related to the import of this record, including failure details, if any."))
            ' The number is limited to 255 characters and is indexed together with the project
            ' further down.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Number.ToString, False, GetType(String), 255, DbFieldDefault.Force,,,, "The standard directory number to assign to the specified button of the imported standard set for this import record.  The number plan listing related to the standard directory number will be assigned to the specified button on the CALTETIX Station, if there is a number plan listing associated with the standard directory number provided."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, Site.GUIDRelationship,, , "Reference to Site."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, OrgData.GUIDRelationship(OrgData.Fields.Organization_Name.ToString),, , "The organization related to the imported record.", , New [DropdownOrganization](Me)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, SubscriberMain.GUIDRelationship,, , "The subscriber related to the imported record."))
            ' The customer code dropdown is given the organization, site and customer code column
            ' names, and its relationship filter includes records by OrganizationGUID, so the
            ' choices depend on the organization already set on the row.
            m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, BillingCustomerCode.GUIDRelationship, , , "The customer code reference related to the imported record.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IncludeTheseRecords, New String() {Fn(Fields.OrganizationGUID)})))
            ' Unlike the site and subscriber relationships, the account relationship is built
            ' through a call with an argument, here True.
            m_DbFields.Add(New DBField(Me.TableName, Fields.AccountGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, BillingAccount.GUIDRelationship(True),, , "The account related to the imported record.", , New [DropdownAccountNumber](Me)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), , DbFieldDefault.Force,,,, "The date that the customer code or account starts being billed for charges related to the billed assignment."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), , DbFieldDefault.Force,,,, "The date that the customer code or account stops being billed for charges related to the billed assignment."))

            ' The cross-connect helper adds its own columns in the middle of the list, after the
            ' billing dates and before the project reference, and is told which column holds the
            ' site.
            Dim BulkImportBaseCrossConnect As New BulkImportBase_CrossConnect
            ' The helper is passed the DBFields property, not the field. That works only because
            ' m_DbFields was already assigned above, so the getter returns the collection under
            ' construction. If that assignment moved below this call, the getter would call
            ' GetFields again and recurse.
            BulkImportBaseCrossConnect.AddDbFields(DBFields, TableName, Fn(Fields.SiteGUID))

            m_DbFields.Add(New DBField(Me.TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.Force,,,, "Reference to the bulk import project."))
            ' Optional, because records can come from somewhere other than a file, and the only
            ' link to the file is the metadata relationship in GetMetaProperties.
            m_DbFields.Add(New DBField(Me.TableName, Fields.BulkImportFileGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force,,,, "Optional reference to the import file that includes this record, if this data was imported from a file."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.ImportedRecordGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force,,,, "Reference to the standard set record that was created, if this record was imported successfully."))
            ' Stays empty until an import succeeds, as does ImportedRecordGUID. Both columns are
            ' indexed so that rows can be found from the created records.
            m_DbFields.Add(New DBField(Me.TableName, Fields.SystemDataChangeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force,,,, "Reference to the data change record that was created, if this record was imported successfully.  The data change reference can be used by the system to determine if the imported set was also provisioned in the switch."))

            Return Me.m_DbFields
        End Function
        ''' <summary>
        ''' Cache of the field definitions. It stays Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Lazily builds the field list on first access and returns the same collection on every
        ''' later call, so changes made to it persist for the life of this instance.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only the GUID column is made unique. Duplicate directory numbers within a project are
        ''' allowed, since their index is non-unique.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '*************************************************************
            'Purpose: Create any Table Level constraints for each table

            'Creating constraints when new database is created for SQL Server
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        End Sub
        ''' <summary>
        ''' Deleting or updating a project cascades to its import rows. The site link uses
        ''' Rule.None, so a site cannot simply vanish under its rows. The billing, organization,
        ''' account and subscriber links are set to null instead of deleting the import record.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            '*************************************************************
            'Purpose: Relates all of the tables in the new set with the
            '   appropriate foriegn keys to ensure referential integrity
            'Called by: ADOMod.CreateNewDatabse

            'Parent Definitions
            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)

            Dim BulkImportBaseCrossConnect As New BulkImportBase_CrossConnect
            ' Cross-connect foreign keys are added between the site link and the SetNull links,
            ' matching the order the helper's columns were added in GetFields.
            BulkImportBaseCrossConnect.CreateForeignKeyConstraints(dsNew, Me.TableName)

            ' Deleting a customer code, organization, account or subscriber clears that reference
            ' on the import row but keeps the row and its status history.
            BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.SetNull, Rule.SetNull)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.SetNull, Rule.SetNull)
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Rule.SetNull, Rule.SetNull)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.SetNull, Rule.SetNull)

        End Sub

        ''' <summary>
        ''' Every index here is non-unique. The columns indexed are the result references, the
        ''' project, the site, the billing and ownership references, and the helper's own columns.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '*************************************************************
            'Purpose: Create all unique indexes for the table
            'Called by: ADOMod.CreateNewDatabse

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ImportedRecordGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SystemDataChangeGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})
            ' The number comes first in this composite index, so it serves lookups by number alone
            ' or by number within a project, but not lookups by project alone. The separate
            ' project index above covers those.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Standard_Directory_Number), Fn(Fields.BulkImportProjectGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})

            Dim BulkImportBaseCrossConnect As New BulkImportBase_CrossConnect
            BulkImportBaseCrossConnect.CreateIndexes(dsNew, Me.TableName)

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CustomerCodeGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrganizationGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AccountGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SubscriberGUID)})

        End Sub

        ''' <summary>
        ''' Default indexer that looks up a field by the enum member's name. This works because
        ''' GetFields names each column with the same ToString of its Fields member.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BulkImportStandardDirectory.Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.SiteGUID) gives "SiteGUID", and Fn(Fields.SiteGUID, True) gives
        ''' TableName followed by ".SiteGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                If IncludeTableInName Then
                    Return Me.TableName & "." & WhichField.ToString
                Else
                    Return WhichField.ToString
                End If
            End Get
        End Property
        '/// Object definition is for describing the table and to explain what it represents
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
        ''' Explicit, private interface implementation that returns the same name as the public
        ''' TableName property.
        ''' </summary>
        Private ReadOnly Property IClsAccountUserSchema_TableName As String Implements IClsAccountUserSchema.TableName
            Get
                Return TableName
            End Get
        End Property

        ''' <summary>
        ''' The account interface expects a billing account column. This table maps it to
        ''' AccountGUID, so code that uses the interface should not assume the column is named
        ''' BillingAccountGUID.
        ''' </summary>
        Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
            Get
                Return Fn(Fields.AccountGUID)
            End Get
        End Property

        Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
            Get
                Return Fn(Fields.OrganizationGUID)
            End Get
        End Property

        Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
            Get
                Return Fn(Fields.SiteGUID)
            End Get
        End Property

        Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
            Get
                Return Fn(Fields.SubscriberGUID)
            End Get
        End Property
        ''' <summary>
        ''' The member names are the physical column names, because every definition, constraint and
        ''' index uses ToString on them, so renaming a member renames the column. The member order
        ''' does not match the order in which the columns are added.
        ''' </summary>
        Public Enum Fields
            SystemDataChangeGUID
            ImportedRecordGUID
            BulkImportFileGUID
            GUID
            Import_Status
            Import_Process_Notes
            Standard_Directory_Number
            SiteGUID
            OrganizationGUID
            SubscriberGUID
            CustomerCodeGUID
            AccountGUID
            Billing_Start_Date
            Billing_End_Date
            BulkImportProjectGUID
        End Enum
    End Class

    Partial Public Class BulkImportProjectStandardDirectoryDefault
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Only the project action class uses this table, and the table declares no custom
        ''' relationships.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchemaProperties As New DBSchema.MetaSchemaProperties : With SchemaProperties

                .ActionClass.Add("BulkImportProject")

            End With : Return SchemaProperties
        End Function

        ''' <summary>
        ''' Supplies the table name for all of this class's field definitions, constraints and Fn
        ''' qualification.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Adds an ID, a required project reference, optional site and organization references, and
        ''' five free-text default fields of up to 250 characters each. As in the record table, it
        ''' assigns the cache field directly.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            '*************************************************************
            'Purpose: Returns a collection object containing all of the
            '    Field objects used to create the table in an MS Access
            '    database and also the methods of the object.

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.Force,,,, "Reference to the parent import project."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, Site.GUIDRelationship,, , "Site where the directory listing is located, or the default location if there are multiple appearances, or the number is unassigned."))
            ' The organization relationship is built without the organization name argument used
            ' by the record table, and this column has no description text.
            m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Force, OrgData.GUIDRelationship))

            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Miscellaneous_1.ToString, False, GetType(String), 250, DbFieldDefault.Force,,,, "Miscellaneous field for standard directory."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Miscellaneous_2.ToString, False, GetType(String), 250, DbFieldDefault.Force,,,, "Miscellaneous field for standard directory."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Miscellaneous_3.ToString, False, GetType(String), 250, DbFieldDefault.Force,,,, "Miscellaneous field for standard directory."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Miscellaneous_4.ToString, False, GetType(String), 250, DbFieldDefault.Force,,,, "Miscellaneous field for standard directory."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Miscellaneous_5.ToString, False, GetType(String), 250, DbFieldDefault.Force,,,, "Miscellaneous field for standard directory."))

            Return Me.m_DbFields
        End Function
        ''' <summary>
        ''' Holds the defaults table's field collection once DBFields has first been read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Same lazy pattern as the record table: the first read calls GetFields, and later reads
        ''' reuse the cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '*************************************************************
            'Purpose: Create any Table Level constraints for each table

            'Creating constraints when new database is created for SQL Server
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Making the project reference unique limits each project to at most one defaults row.
            ' A second insert for the same project fails instead of creating conflicting defaults.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})

        End Sub
        ''' <summary>
        ''' Only the project link is enforced, with cascading delete and update, so a project's
        ''' defaults go with it. The site and organization columns carry relationship metadata but
        ''' get no foreign key here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            '*************************************************************
            'Purpose: Relates all of the tables in the new set with the
            '   appropriate foriegn keys to ensure referential integrity
            'Called by: ADOMod.CreateNewDatabse

            'Parent Definitions
            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ''' <summary>
        ''' Adds nothing. The body is empty, so this interface call leaves the table without extra
        ''' indexes.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '*************************************************************
            'Purpose: Create all unique indexes for the table
            'Called by: ADOMod.CreateNewDatabse

        End Sub



        ''' <summary>
        ''' Looks up a field by the enum member name, relying on GetFields using the same ToString
        ''' names when it adds the columns.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BulkImportProjectStandardDirectoryDefault.Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the bare enum name, or, with IncludeTableInName set, the name prefixed with
        ''' TableName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                If IncludeTableInName Then
                    Return Me.TableName & "." & WhichField.ToString
                Else
                    Return WhichField.ToString
                End If
            End Get
        End Property
        '/// Object definition is for describing the table and to explain what it represents
        Public ReadOnly Property Description As String
            Get
                Return "Provides default values for standard directory fields to use during the import process."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' As in the record table, these names become the column names, and the constraint and
        ''' foreign key code refers to them only through Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            BulkImportProjectGUID
            SiteGUID
            OrganizationGUID
            Standard_Directory_Miscellaneous_1
            Standard_Directory_Miscellaneous_2
            Standard_Directory_Miscellaneous_3
            Standard_Directory_Miscellaneous_4
            Standard_Directory_Miscellaneous_5
        End Enum
    End Class

End Namespace
