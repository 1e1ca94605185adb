' Defines the schema of a table that holds default values for a bulk work-order import. Each
' column name comes from the Fields enum through ToString, so the field collection, the default
' indexer and Fn all depend on those names staying in step with the strings registered in
' GetFields. The field collection is built on first access and then cached in m_DbFields. The
' table-creation methods expect the table to already be in the DataSet. They add unique
' constraints and a cascading link to the parent import project. GetChanges reports a column that
' has been dropped from the table.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
   Public Class BulkImportProjectWorkOrderDefault
      Implements IClsDatabaseSchema, IClsDataDefinition, IClsAccountUserSchema, IClsChangedSchema

#Region "Schema"

#Region "Change Schema"
      ''' <summary>
      ''' A new list is built on each call, with one entry that marks IsTroubleTicket as a deleted
      ''' field. That name has no Fields member and no DBField, so it appears only as a change
      ''' record.
      ''' </summary>
      Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
         Dim lstChanges As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
         lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("IsTroubleTicket", #3/16/2022#))

         Return lstChanges
      End Function

#End Region

#Region "Meta Schema"

      ''' <summary>
      ''' Returns a freshly constructed MetaSchemaProperties with nothing set on it, so this table
      ''' adds nothing beyond that class's own defaults.
      ''' </summary>
      Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

         Dim ms As New Unique.Meta.DBSchema.MetaSchemaProperties

         Return ms

      End Function

#End Region

#Region "Properties"

      ''' <summary>
      ''' The default indexer lets callers write schema(Fields.SiteGUID). It turns the enum into its
      ''' name and looks that name up in DBFields, which triggers the lazy build on first use. The
      ''' lookup only works because GetFields registers every column under the same enum name.
      ''' </summary>
      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
         Get
            Return DBFields.Item(WhichField.ToString)
         End Get
      End Property

      ''' <summary>
      ''' The same constant serves both interfaces as the table name. CreateTableConstraints also
      ''' uses it as the key to find the DataTable in the DataSet.
      ''' </summary>
      Public ReadOnly Property TableName() As String Implements IClsAccountUserSchema.TableName, IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Builds the whole column list in enum order, in a new collection stored in m_DbFields. Each
      ''' DBField gets the table name, the enum name as column name, a Boolean that is True only for
      ''' GUID and BulkImportProjectGUID (the two columns given unique constraints), the .NET type,
      ''' an optional maximum length and a description.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
         m_DbFields = New DBFieldCollection

         ' GUID is the only column given the NewGuid default. Its description argument is Nothing
         ' rather than text.
         m_DbFields.Add(New DBField(TblName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid, , , , Nothing))
         m_DbFields.Add(New DBField(TblName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , , , , , "Reference to the parent import project."))
         ' String lengths set here are 45 for the general order number, 35 for the alternate order
         ' number, 50 for the contact columns and 200 for each misc column. Description and the
         ' note columns pass no length.
         m_DbFields.Add(New DBField(TblName, Fields.General_Order_Number.ToString, False, GetType(String), 45, , , , , "If specified, the work order specified in this import record will be added to this general order.  If the general order does not exist, it will be created during the import process."))
         m_DbFields.Add(New DBField(TblName, Fields.SiteGUID.ToString, False, GetType(Guid), , , Common.Schema.Site.GUIDRelationship("Site"), , , "Identifies the Site associated with the selected Work Order."))
         m_DbFields.Add(New DBField(TblName, Fields.WorkFlowGUID.ToString, False, GetType(Guid), , , Common.Schema.WorkFlowMain.GUIDRelationship, , , "Identifies the Work Flow for the selected Work Order."))
         m_DbFields.Add(New DBField(TblName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a Description for the selected Work Order."))
         m_DbFields.Add(New DBField(TblName, Fields.Open_Date.ToString, False, GetType(Date), , , , , , "Provides the date and time the selected Work Order was opened."))
         m_DbFields.Add(New DBField(TblName, Fields.Close_Date.ToString, False, GetType(Date), , , , , , "Provides the date and time the selected Work Order was closed."))
         ' The building lookup uses a buildings-by-site view as its relationship. A Secondary
         ' filter on FnSiteGUID ties the choices to the row's SiteGUID, and
         ' SecondarySchemaRelationship points at Building itself. Renaming SiteGUID changes
         ' FnSiteGUID and therefore this filter.
         m_DbFields.Add(New DBField(TblName, Fields.BuildingGUID.ToString, False, GetType(Guid), , ,
                                    View.BuildingSiteView.GUIDRelationship, , ,
                                    "Identifies the Building",
                                    , , , New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Secondary,
                                                                             {FnSiteGUID}) With {.SecondarySchemaRelationship = Building.GUIDRelationship(True)}))
         ' The switch lookup follows the same pattern as BuildingGUID: a switches-by-site view,
         ' filtered on FnSiteGUID, with Switch as the secondary relationship.
         m_DbFields.Add(New DBField(TblName, Fields.SwitchGUID.ToString, False, GetType(Guid), , , View.SwitchListBySite.GUIDRelationship, , ,
                                    "Identifies the Switch.", , , , New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Secondary, {FnSiteGUID}) With {.SecondarySchemaRelationship = Switch.GUIDRelationship}))
         ' The organization and account dropdowns are constructed with Me, so they receive this
         ' schema instance. The subscriber dropdown takes no argument.
         m_DbFields.Add(New DBField(TblName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , , Common.Schema.OrgData.GUIDRelationship("Organization_Name"), , , "Default organization", False, New Common.Schema.SetMain.DropdownOrganization(Me)))
         m_DbFields.Add(New DBField(TblName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , , SubscriberMain.GUIDRelationship, , , "The subscriber related to this work order.", False, New Common.Schema.SetMain.DropdownSubscriber))
         ' The customer code dropdown is given the column names of OrganizationGUID, SiteGUID and
         ' CustomerCodeGUID. The relationship filter is a PrimaryRelationship filter on
         ' FnOrganizationGUID, so the customer code choices follow the selected organization.
         m_DbFields.Add(New DBField(TblName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , , BillingCustomerCode.GUIDRelationship, , , "The customer code reference related to this order.", , New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.PrimaryRelationship, {FnOrganizationGUID})))
         m_DbFields.Add(New DBField(TblName, Fields.AccountGUID.ToString, False, GetType(Guid), , , BillingAccount.GUIDRelationship(True), , , "The account related to this order.", , New Common.Schema.SetMain.DropdownAccountNumber(Me)))
         m_DbFields.Add(New DBField(TblName, Fields.Alternate_Order_Number.ToString, False, GetType(String), 35))
         m_DbFields.Add(New DBField(TblName, Fields.Contact_Name.ToString, False, GetType(String), 50))
         m_DbFields.Add(New DBField(TblName, Fields.Contact_Phone.ToString, False, GetType(String), 50))
         m_DbFields.Add(New DBField(TblName, Fields.TCOGuid.ToString, False, GetType(Guid), , , TCOMain.GUIDRelationship("TCO"), , , "Filled when ticket is created from Web Portal."))
         m_DbFields.Add(New DBField(TblName, Fields.Due_Date.ToString, False, GetType(Date), , , , , , "Provides target date for order completion."))
         m_DbFields.Add(New DBField(TblName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(Guid), , , Common.Schema.WorkOrderCategory.GUIDRelationship, , , "Relates to a work order category."))
         m_DbFields.Add(New DBField(TblName, Fields.Note_Subject.ToString, False, GetType(String), , , , , , "If specified, subject of note to attach to the imported record."))
         m_DbFields.Add(New DBField(TblName, Fields.Note_Text.ToString, False, GetType(String), , , , , , "If specified, text of note to attach to the imported record.  Notes will not be added unless note text is specified.  This is also the key to determine if this note has already been added."))
         m_DbFields.Add(New DBField(TblName, Fields.Note_Category.ToString, False, GetType(String), , , , , , "If specified, category of note to attach to the imported record."))
         ' There are thirty misc string columns of 200 characters each, numbered 1 to 30. Adding
         ' one needs both a Fields member and a matching line here, or the indexer lookup for it
         ' fails.
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_1.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_2.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_3.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_4.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_5.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_6.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_7.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_8.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_9.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_10.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_11.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_12.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_13.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_14.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_15.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_16.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_17.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_18.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_19.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_20.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_21.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_22.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_23.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_24.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_25.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_26.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_27.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_28.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_29.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))
         m_DbFields.Add(New DBField(TblName, Fields.Order_Trouble_Misc_30.ToString, False, GetType(String), 200, , , , , "Misc field for ticket."))

         ' Returns the same instance that was just assigned to m_DbFields, so DBFields' assignment
         ' stores the identical collection.
         Return m_DbFields
      End Function

      Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
         Get


            ' The first access builds the collection, and every later access on this instance
            ' returns the cached one. Edits to GetFields therefore show only on a new instance.
            If m_DbFields Is Nothing Then
               m_DbFields = GetFields()
            End If

            Return m_DbFields

         End Get

      End Property

#End Region

#Region "Table Creation"

      ''' <summary>
      ''' TableName must already be a table in dsNew, so this runs after the table itself has been
      ''' created in the DataSet.
      ''' </summary>
      Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

         Dim tblTemp As DataTable

         'Grab table from current dataset if it exists
         tblTemp = dsNew.Tables(TableName)

         ADOMod.CreateUNIQUEConstraint(tblTemp, Fn(Fields.GUID))
         ' A unique BulkImportProjectGUID means each import project can have at most one row of
         ' defaults in this table.
         ADOMod.CreateUNIQUEConstraint(tblTemp, Fn(Fields.BulkImportProjectGUID))


      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Links BulkImportProjectGUID to the parent project's GUID with both rules set to
         ' Cascade, so changes to the parent key reach this row. The BulkImportProject table must
         ' also already be in dsNew.
         BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
      End Sub

      ''' <summary>
      ''' No indexes are created. The two unique constraints are the only keys this table gets.
      ''' </summary>
      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

      End Sub

#End Region

#Region "Properties / Methods"

      ''' <summary>
      ''' Stays Nothing until DBFields is first read, then holds the collection that GetFields
      ''' built.
      ''' </summary>
      Private m_DbFields As DBFieldCollection
      ''' <summary>
      ''' The physical table name, returned by TableName and used as the prefix by Fn when a
      ''' qualified name is asked for.
      ''' </summary>
      Private Const TblName As String = "tblBulkImportProjectWorkOrderDefault"

      ''' <summary>
      ''' Each member name is used verbatim as a column name, so renaming a member renames the
      ''' column. The order matches GetFields.
      ''' </summary>
      Public Enum Fields
         GUID
         BulkImportProjectGUID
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
      End Enum

      ''' <summary>
      ''' Fn(Fields.SiteGUID) gives "SiteGUID", while Fn(Fields.SiteGUID, True) gives
      ''' "tblBulkImportProjectWorkOrderDefault.SiteGUID". Only the table prefix is optional; the
      ''' column part is always the enum name.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim sName As String

            sName = WhichField.ToString

            If IncludeTableInName Then
               sName = TableName & "." & sName
            End If

            Return sName
         End Get
      End Property

      ''' <summary>
      ''' Fixed text describing the table. Nothing in this class reads it.
      ''' </summary>
      Public ReadOnly Property Description() As String
         Get
            Return "Provides default values for imported data in which this information is not specified."
         End Get
      End Property

      ''' <summary>
      ''' Returns True unconditionally, with no per-user or per-account check here.
      ''' </summary>
      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' The four Fn properties map the account-user interface's column names onto this table. The
      ''' billing account column here is AccountGUID.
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

      ''' <summary>
      ''' FnSiteGUID is also the filter key for the building and switch lookups in GetFields, and
      ''' FnOrganizationGUID is the filter key for the customer code lookup.
      ''' </summary>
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

#End Region

#End Region

   End Class
End Namespace
