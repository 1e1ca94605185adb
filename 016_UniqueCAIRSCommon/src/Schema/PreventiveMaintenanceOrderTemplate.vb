' Describes the database schema of the preventive maintenance order template table: its columns
' with types, sizes, relationships and help text, and the unique and foreign-key constraints it
' adds to a DataSet. The Fields enum supplies every column name through ToString, and Fn turns a
' member into that name, optionally prefixed with the table name. GetFields, the constraint
' methods, the relationship filters and the account-user properties all build names this way, so
' renaming an enum member renames the column everywhere at once. DBFields builds the field
' collection on first access and caches it in m_DbFields. The default indexer then looks fields up
' in that cached collection by name.
Imports Unique.Utilities.ADOMod
Imports Unique.CUtil.xmlAttribute
Imports Unique.Meta.DBSchema
Imports Unique.UtilityBase.EnumMod
Imports Unique.Utilities
Imports Unique.Utilities.EnumMod

Namespace Schema
    ''' <summary>
    ''' One instance answers three interfaces from shared members, so TableName, Fn and the cached
    ''' field collection have to suit all of them.
    ''' </summary>
    Public Class PreventiveMaintenanceOrderTemplate
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsAccountUserSchema

#Region "Properties"
        ''' <summary>
        ''' Member order is not column order: WorkFlowGUID and WorkOrderCategoryGUID come last here
        ''' but are added fourth and fifth in GetFields. TypeGUID and Order_Trouble_Subject are
        ''' members, yet GetFields adds no DBField for either, so they serve only as names passed
        ''' through Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            PreventiveMaintenanceJobMainGUID
            SiteGUID

            BuildingGUID
            SwitchGUID
            OrganizationGUID
            SubscriberGUID
            AccountGUID
            TCOGuid
            TypeGUID

            Days_to_Due_Date
            Order_Trouble_Subject
            Contact_Name
            Contact_Phone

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

            WorkFlowGUID
            WorkOrderCategoryGUID
        End Enum

        ''' <summary>
        ''' TableName returns this constant, and Fn prefixes it when a table-qualified name is
        ''' requested.
        ''' </summary>
        Public Const TblName As String = "PreventiveMaintenanceOrderTemplate"

        ''' <summary>
        ''' A new MetaSchemaProperties is created on every call, so a caller that changes the
        ''' returned object does not affect later calls. The only action class it lists is
        ''' "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim RetProperties As New MetaSchemaProperties
            RetProperties.ActionClass.Add("WorkOrder")
            Return RetProperties
        End Function

        ''' <summary>
        ''' This single property implements two interface members, so the account-user view and the
        ''' data-definition view always report the same table name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsAccountUserSchema.TableName, IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the complete column list. It assigns m_DbFields itself and returns that same
        ''' instance, so a direct call replaces whatever was cached. The third constructor argument
        ''' is True only for GUID, PreventiveMaintenanceJobMainGUID, SiteGUID and WorkFlowGUID.
        ''' Every other column passes False.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID uses the short constructor form, with no size, default, relationship or
            ' description.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobMainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Reference to the related preventive maintenance job template."))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, Site.GUIDRelationship("Site", False), Nothing, Nothing, "Identifies the Site associated with the selected Work Order."))
            ' WorkFlowGUID and WorkOrderCategoryGUID are added right after SiteGUID, so they sit
            ' there in the collection even though they are last in the enum.
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, WorkFlowMain.GUIDRelationship(Nothing), Nothing, Nothing, "Identifies the Work Flow for the selected Work Order."))
            m_DbFields.Add(New DBField(TableName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, WorkOrderCategory.GUIDRelationship(Nothing), Nothing, Nothing, "Relates to a work order category."))
            ' BuildingGUID relates through BuildingSiteView instead of the Building table
            ' directly. It carries an Equals filter keyed on the unqualified SiteGUID column name
            ' from Fn, and Building's relationship is set as the secondary relationship.
            ' SwitchGUID below follows the same pattern with SwitchListBySite and Switch.
            m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault,
                                       View.BuildingSiteView.GUIDRelationship(), Nothing, Nothing,
                                       "Identifies the Building", False, Nothing, False,
                                       New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equals,
                                                                            Fn(Fields.SiteGUID)) With {
                                           .SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)}))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault,
                                       View.SwitchListBySite.GUIDRelationship(Nothing), Nothing, Nothing,
                                       "Identifies the Switch.", False, Nothing, False,
                                       New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equals,
                                                                            Fn(Fields.SiteGUID)) With {
                                           .SecondarySchemaRelationship = Switch.GUIDRelationship(Nothing)}))
            ' DropdownOrganization and DropdownAccountNumber below both receive this schema
            ' instance, while DropdownSubscriber is constructed with no argument. OrganizationGUID
            ' is the one relationship column here with an empty description.
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, OrgData.GUIDRelationship("Organization_Name"), Nothing, Nothing, "", False, New SetMain.DropdownOrganization(Me)))
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, SubscriberMain.GUIDRelationship(Nothing), Nothing, Nothing, "The subscriber related to this work order.", False, New SetMain.DropdownSubscriber))
            m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, BillingAccount.GUIDRelationship(True, Nothing), Nothing, Nothing, "The account related to this project.", False, New SetMain.DropdownAccountNumber(Me)))
            m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.OverrideDefault, TCOMain.GUIDRelationship("TCO"), Nothing, Nothing, "Filled when ticket is created from Web Portal."))
            ' The column is typed Byte, so the day offset can only be 0 to 255. Per its
            ' description, a value of 14 puts the due date 14 days after the order or trouble is
            ' created. Non-string columns pass 0 as their size.
            m_DbFields.Add(New DBField(TableName, Fields.Days_to_Due_Date.ToString, False, GetType(System.Byte), 0, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "The number of days from the date that the order or trouble gets created that it will be due.  If provided, this is used to determine the Due Date of the new order or trouble."))
            ' Both contact columns are strings capped at 50 characters.
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "The name of the person to contact if information is needed for the related order or trouble."))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "The phone number of the person to contact if information is needed for the related order or trouble."))

            ' Order_Trouble_Misc_1 through Order_Trouble_Misc_30 are identical 50-character string
            ' columns that share one description. Nothing loops over the enum, so adding a 31st
            ' needs both a new enum member and its own Add line here.
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_1.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_2.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_3.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_4.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_5.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_6.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_7.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_8.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_9.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))

            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_11.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_12.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_13.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_14.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_15.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_16.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_17.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_18.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_19.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_20.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))

            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_21.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_22.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_23.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_24.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_25.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_26.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_27.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_28.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_29.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))
            m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_30.ToString, False, GetType(String), 50, DbFieldDefault.OverrideDefault, Nothing, Nothing, Nothing, "Misc field for order or ticket."))

            ' The returned instance is the one now held in m_DbFields.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Only the first access builds the collection; later accesses return the same cached
        ''' instance. Any change a caller makes to it therefore persists for the life of this schema
        ''' object and is seen by the indexer.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Stays Nothing until DBFields or GetFields runs. It is an instance field, so each schema
        ''' object builds its own collection.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' The table is found by name in the DataSet passed in. Each column gets its own
        ''' constraint, so PreventiveMaintenanceJobMainGUID is constrained on its own, not only in
        ''' combination with GUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PreventiveMaintenanceOrderTemplate.Fields.GUID))
            ' Constraining the job reference by itself limits each preventive maintenance job to
            ' one template row in this table.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PreventiveMaintenanceOrderTemplate.Fields.PreventiveMaintenanceJobMainGUID))
        End Sub

        ''' <summary>
        ''' The job table's RelateToGUID links this table's PreventiveMaintenanceJobMainGUID column
        ''' to it. Both rule arguments are Rule.Cascade, so whichever update and delete rules it
        ''' sets, changes to a job row flow through to its template rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Call Unique.CAIRS.Common.Schema.PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceOrderTemplate.Fields.PreventiveMaintenanceJobMainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' As the default property, schema(Fields.SiteGUID) returns that DBField. The lookup goes
        ''' through DBFields, so using the indexer first triggers the lazy build and fills the
        ''' cache. It finds only fields that GetFields actually added under the enum member's name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Turns an enum member into its column name. For example, Fn(Fields.SiteGUID) gives
        ''' "SiteGUID", and Fn(Fields.SiteGUID, True) gives
        ''' "PreventiveMaintenanceOrderTemplate.SiteGUID". All uses in this class take the
        ''' unqualified form.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = WhichField.ToString
                If IncludeTableInName Then
                    fieldName = TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        ''' <summary>
        ''' Returns a constant, so visibility does not depend on any field or instance state.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fs the billing account GUID.
        ''' </summary>
        ''' <returns>System.String.</returns>
        Public ReadOnly Property FnBillingAccountGUID As String Implements IClsAccountUserSchema.FnBillingAccountGUID
            Get
                ' The interface's billing-account column maps to this table's AccountGUID,
                ' returned as the unqualified name.
                Return Fn(Fields.AccountGUID)
            End Get
        End Property

        ''' <summary>
        ''' Fs the organization GUID.
        ''' </summary>
        ''' <returns>System.String.</returns>
        Public ReadOnly Property FnOrganizationGUID As String Implements IClsAccountUserSchema.FnOrganizationGUID
            Get
                ' Returned without the table prefix, like the other account-user column names
                ' here.
                Return Fn(Fields.OrganizationGUID)
            End Get
        End Property

        ''' <summary>
        ''' Fs the site GUID.
        ''' </summary>
        ''' <returns>System.String.</returns>
        Public ReadOnly Property FnSiteGUID As String Implements IClsAccountUserSchema.FnSiteGUID
            Get
                ' Gives the interface the same SiteGUID column that the building and switch
                ' relationship filters key on.
                Return Fn(Fields.SiteGUID)
            End Get
        End Property

        ''' <summary>
        ''' Fs the subscriber GUID.
        ''' </summary>
        ''' <returns>System.String.</returns>
        Public ReadOnly Property FnSubscriberGUID As String Implements IClsAccountUserSchema.FnSubscriberGUID
            Get
                ' Returned as the bare column name, with no table prefix.
                Return Fn(Fields.SubscriberGUID)
            End Get
        End Property
#End Region

    End Class
End Namespace
