' Describes the staging table that holds work order rows waiting for bulk import: its columns,
' links to other tables, unique constraint, indexes and the column names the account-user
' interface asks for. Every column name is the text of a Fields enum member, and Fn and the
' default indexer turn a member back into a column name or a DBField. DBFields builds the column
' list on first access by calling GetFields, then keeps it in m_DbFields for later calls. The
' three Create methods each find the table by TableName in the DataSet they receive, so that table
' must already be in the DataSet when they run. GetChanges lists columns that were dropped from
' the table.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class BulkImportWorkOrder
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsAccountUserSchema
        Implements IClsChangedSchema

        ''' <summary>
        ''' Reports schema changes for this table, each entry marking a column as deleted along with
        ''' the date it was removed. Neither "IsTroubleTicket" nor "Portal_Request" appears in the
        ''' Fields enum or in GetFields, which keeps this list in step with the current columns;
        ''' adding either name back to GetFields would bring back a column this list calls deleted.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim chgList As New List(Of Utility.ChangeSchemaItem)()
            chgList.Add(Utility.ChangeSchemaItem.DeletedField("IsTroubleTicket", New Date(2022, 3, 16)))
            chgList.Add(Utility.ChangeSchemaItem.DeletedField("Portal_Request", New Date(2022, 3, 16)))

            Return chgList
        End Function
        ''' <summary>
        ''' Returns a new MetaSchemaProperties made with its default constructor on every call, so
        ''' callers never share one instance.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Return New Meta.DBSchema.MetaSchemaProperties
        End Function

        ''' <summary>
        ''' One property serves both the account-user and the data-definition interfaces, so the
        ''' table name and the table-or-view name are always the same value, TblName. Every DBField,
        ''' constraint, relation and index in this class uses this name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsAccountUserSchema.TableName, IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the whole column list in the order shown and stores it in m_DbFields before
        ''' returning that same collection, so each call replaces any list built before. Each entry
        ''' gets the table name, the member's text as column name, a flag, the .NET type and a
        ''' number. The flag is True only for GUID, Import_Status, Order_Number and
        ''' BulkImportProjectGUID. The number is 45 for both order numbers, 35 for the alternate
        ''' order number, 50 for the two contact columns, 200 for every misc column and 0 for the
        ''' rest.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' GUID has no help text or dropdown; CreateTableConstraints later makes it unique.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))
            ' Stored as a Byte but picked through a dropdown built from the ImportStatus enum type
            ' of BulkImportFile, so any status written to this column has to fit in a Byte (0 to
            ' 255).
            m_DbFields.Add(New DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.ShowUserOnInsert, , , , "Provides information about the import status of the current record.", , New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportFile.ImportStatus))))
            m_DbFields.Add(New DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), 0, DbFieldDefault.ShowUserOnInsert, , , , "Notes related to the import of this record, including failure details, if any."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Number.ToString, True, GetType(String), 45, DbFieldDefault.ShowUserOnInsert, , , , "Defines the Order Number for the selected Work Order."))
            m_DbFields.Add(New DBField(TableName, Fields.General_Order_Number.ToString, False, GetType(String), 45, DbFieldDefault.ShowUserOnInsert, , , , "If specified, the work order specified in this import record will be added to this general order.  If the general order does not exist, it will be created during the import process."))
            ' SiteGUID relates to Site, with "Site" passed to its GUID relationship. The Building
            ' and Switch filters below name this column, so it drives which buildings and switches
            ' can be chosen.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, Site.GUIDRelationship("Site", False), , , "Identifies the Site associated with the selected Work Order."))
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, WorkFlowMain.GUIDRelationship, , , "Identifies the Work Flow for the selected Work Order."))

            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, DbFieldDefault.ShowUserOnInsert, , , , "Provides a Description for the selected Work Order."))
            m_DbFields.Add(New DBField(TableName, Fields.Open_Date.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.ShowUserOnInsert, , , , "Provides the date and time the selected Work Order was opened."))
            m_DbFields.Add(New DBField(TableName, Fields.Close_Date.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.ShowUserOnInsert, , , , "Provides the date and time the selected Work Order was closed."))

            ' The Building dropdown is filtered with RequireField on SiteGUID and uses Building's
            ' own GUID relationship as the secondary relationship, while the column's main
            ' relationship points to BuildingSiteView. Fn only returns the member's text, so this
            ' filter does not depend on SiteGUID having been added first.
            Dim FilterSiteReference As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.RequireField, {Fn(Fields.SiteGUID)})
            FilterSiteReference.SecondarySchemaRelationship = Building.GUIDRelationship(True)
            m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, View.BuildingSiteView.GUIDRelationship, , , "Identifies the Building",, Nothing, False, FilterSiteReference))

            ' Switches follow the same pattern: RequireField on SiteGUID, a secondary relationship
            ' to Switch, and a main relationship to SwitchListBySite.
            Dim filterSwitchesToSite As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.RequireField, {Fn(Fields.SiteGUID)})
            filterSwitchesToSite.SecondarySchemaRelationship = Switch.GUIDRelationship
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, View.SwitchListBySite.GUIDRelationship, , , "Identifies the Switch.",, Nothing, False, filterSwitchesToSite))

            ' The organization dropdown receives this schema instance (Me), and the help text is
            ' left empty.
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, OrgData.GUIDRelationship("Organization_Name"), , , "", , New SetMain.DropdownOrganization(Me)))
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, SubscriberMain.GUIDRelationship(), , , "The subscriber related to this work order.", , New SetMain.DropdownSubscriber))
            ' The customer code dropdown receives the organization, site and customer code column
            ' names as plain text, so renaming any of those enum members changes what it gets. Its
            ' filter does a like search on OrganizationGUID, and it is the only field here that
            ' passes True after the dropdown argument.
            m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, BillingCustomerCode.GUIDRelationship(), , , "The customer code reference related to this order.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.UseLikeSearch, {Fn(Fields.OrganizationGUID)})))
            ' The account relation passes True to BillingAccount's GUID relationship, and like the
            ' organization dropdown this one also receives Me.
            m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, BillingAccount.GUIDRelationship(True), , , "The account related to this order.", , New SetMain.DropdownAccountNumber(Me)))
            m_DbFields.Add(New DBField(TableName, Fields.Alternate_Order_Number.ToString, False, GetType(String), 35, DbFieldDefault.ShowUserOnInsert, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, DbFieldDefault.ShowUserOnInsert, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50, DbFieldDefault.ShowUserOnInsert, , , , ""))

            'SCR 23749 - TCO Requirement
            m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, TCOMain.GUIDRelationship("TCO"), , , "Filled when ticket is created from Web Portal."))

            ' Due_Date, like Open_Date and Close_Date, is a DateTime with number 0 and no
            ' relationship.
            m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.ShowUserOnInsert, , , , "Provides target date for order completion."))
            m_DbFields.Add(New DBField(TableName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, WorkOrderCategory.GUIDRelationship(), , , "Relates to a work order category."))
            ' The three note columns are plain strings with number 0. Note_Text's help text
            ' decides whether the subject and category are used at all.
            m_DbFields.Add(New DBField(TableName, Fields.Note_Subject.ToString, False, GetType(String), 0, DbFieldDefault.ShowUserOnInsert, , , , "If specified, subject of note to attach to the imported record."))
            m_DbFields.Add(New DBField(TableName, Fields.Note_Text.ToString, False, GetType(String), 0, DbFieldDefault.ShowUserOnInsert, , , , "If specified, text of note to attach to the imported record.  Notes will not be added unless note text is specified.  This is also the key to determine if this note has already been added."))
            m_DbFields.Add(New DBField(TableName, Fields.Note_Category.ToString, False, GetType(String), 0, DbFieldDefault.ShowUserOnInsert, , , , "If specified, category of note to attach to the imported record."))


            ' Thirty misc string columns, numbered 1 to 30, all the same except for their enum
            ' member. Adding a 31st needs both a new Fields member and a line here, because the
            ' default indexer finds fields by the member's text.
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_1.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_2.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_3.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_4.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_5.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_6.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_7.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_8.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_9.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_10.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_11.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_12.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_13.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_14.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_15.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_16.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_17.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_18.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_19.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_20.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_21.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_22.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_23.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_24.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_25.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_26.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_27.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_28.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_29.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_30.ToString, False, GetType(String), 200, DbFieldDefault.ShowUserOnInsert, , , , "Misc field for ticket."))

            ' BulkImportProjectGUID is the only link column whose flag is True. It has no
            ' relationship argument here; its link to BulkImportProject is made in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, , , , "Reference to the Bulk import project."))
            ' BulkImportFileGUID and ImportedRecordGUID get neither a relationship here nor a
            ' foreign key below. CreateIndexes indexes ImportedRecordGUID but not
            ' BulkImportFileGUID.
            m_DbFields.Add(New DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, , , , "Optional reference to the import file that includes this record, if this data was imported from a file."))
            m_DbFields.Add(New DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ShowUserOnInsert, , , , "Reference to the record that was created, if this record was imported successfully."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds once and caches: the first read calls GetFields, and later reads return the same
        ''' collection. GetFields already assigns m_DbFields itself, so the assignment here stores
        ''' the same object again.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Holds the built column list. It stays Nothing until DBFields is read or GetFields is
        ''' called.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Adds a unique constraint on GUID only. dsNew.Tables(TableName) gives Nothing when the
        ''' DataSet has no table of that name, so the table must be added first.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Links each column to its parent table, passing two System.Data.Rule values per call.
        ''' BulkImportProject uses Cascade for both, so deleting a project also deletes its import
        ''' rows here. WorkFlow and Building use SetNull for both, so removing such a parent leaves
        ''' the row with a null link. Every other relation uses None.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
            WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
            Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), System.Data.Rule.None, System.Data.Rule.None)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), System.Data.Rule.None, System.Data.Rule.None)

            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), System.Data.Rule.None, System.Data.Rule.None)
            BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), System.Data.Rule.None, System.Data.Rule.None)

            WorkOrderCategory.RelateToGUID(dsNew, TableName, Fn(Fields.WorkOrderCategoryGUID), System.Data.Rule.None, System.Data.Rule.None)

            ' SwitchGUID is linked through Switch.RelateToGroupGUID. TCOGuid,
            ' General_Order_Number, BulkImportFileGUID and ImportedRecordGUID get no relation.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Eleven single-column, non-unique indexes: the imported record link, the project link,
        ''' Order_Number and the lookup columns. Since only GUID is unique, the same Order_Number
        ''' can be staged more than once. SwitchGUID has a relation but no index here, and TCOGuid
        ''' and BulkImportFileGUID have neither.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ImportedRecordGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BulkImportProjectGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Order_Number)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SiteGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CustomerCodeGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.OrganizationGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.AccountGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SubscriberGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.WorkFlowGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BuildingGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.WorkOrderCategoryGUID)})
        End Sub

        ''' <summary>
        ''' Default indexer: schema(Fields.Order_Number) returns the DBField named "Order_Number".
        ''' It reads DBFields, so the first use builds the column list.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Turns an enum member into its column name. With IncludeTableInName True it adds
        ''' TableName and a dot in front: Fields.SiteGUID gives "SiteGUID", or the table name
        ''' followed by ".SiteGUID". The name comes only from the member's text, so the column list
        ''' does not need to be built first.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If IncludeTableInName = True Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property


        ''' <summary>
        ''' Fixed text shown to users; it does not belong to any interface member in this class.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Imported data which is used to create or update work order records."
            End Get
        End Property

        ''' <summary>
        ''' Always True, whatever the data.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The four Fn properties below give the account-user interface the billing account,
        ''' organization, site and subscriber column names, without a table prefix. The billing
        ''' account maps to the column named AccountGUID.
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

        ''' <summary>
        ''' Each member's text is the column name used by GetFields, Fn and the default indexer, so
        ''' renaming a member renames the column, and the enum must stay in step with GetFields. A
        ''' member with no matching DBField leaves the indexer nothing to find.
        ''' </summary>
        Public Enum Fields
            GUID
            Import_Status
            Import_Process_Notes
            Order_Number
            General_Order_Number
            SiteGUID
            WorkFlowGUID
            Description
            Open_Date
            Close_Date
            BuildingGUID
            SwitchGUID
            OrganizationGUID
            SubscriberGUID
            CustomerCodeGUID
            AccountGUID
            Alternate_Order_Number
            Contact_Name
            Contact_Phone
            TCOGuid
            Due_Date
            WorkOrderCategoryGUID
            Note_Subject
            Note_Text
            Note_Category
            Order_Trouble_Misc_1
            Order_Trouble_Misc_2
            Order_Trouble_Misc_3
            Order_Trouble_Misc_4
            Order_Trouble_Misc_5
            Order_Trouble_Misc_6
            Order_Trouble_Misc_7
            Order_Trouble_Misc_8
            Order_Trouble_Misc_9
            Order_Trouble_Misc_10
            Order_Trouble_Misc_11
            Order_Trouble_Misc_12
            Order_Trouble_Misc_13
            Order_Trouble_Misc_14
            Order_Trouble_Misc_15
            Order_Trouble_Misc_16
            Order_Trouble_Misc_17
            Order_Trouble_Misc_18
            Order_Trouble_Misc_19
            Order_Trouble_Misc_20
            Order_Trouble_Misc_21
            Order_Trouble_Misc_22
            Order_Trouble_Misc_23
            Order_Trouble_Misc_24
            Order_Trouble_Misc_25
            Order_Trouble_Misc_26
            Order_Trouble_Misc_27
            Order_Trouble_Misc_28
            Order_Trouble_Misc_29
            Order_Trouble_Misc_30
            BulkImportProjectGUID
            BulkImportFileGUID
            ImportedRecordGUID
        End Enum
    End Class
End Namespace
