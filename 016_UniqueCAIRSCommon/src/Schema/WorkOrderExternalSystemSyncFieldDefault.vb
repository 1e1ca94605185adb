' Defines the schema for a table that stores default values for work-order external system sync,
' built from a fixed list of columns. The Fields enum supplies every column name through ToString,
' GetFields turns each member into a DBField in enum order, and DBFields builds that collection
' once and caches it in m_DbFields. The default indexer, Fn and the Fn... properties all rely on
' those same enum names, so the enum, GetFields and the name lookups must stay in step. Schema
' setup adds only a unique constraint on GUID; the foreign-key and index hooks add nothing.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

Partial Public Class WorkOrderExternalSystemSyncFieldDefault
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsDatabaseSchema
    Implements IClsAccountUserSchema

#Region "Define Access Class Properties"
'-------------------------------------
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Get the default properties that are relevant for the meta design component.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        ' A new MetaSchemaProperties is built on every call, so callers that change the returned
        ' object do not affect later calls. Its ActionClass list gets the single entry
        ' "WorkOrder".
        Dim oProps As New Unique.Meta.DBSchema.MetaSchemaProperties

        oProps.ActionClass.Add("WorkOrder")
        Return oProps
    End Function

    ''' <summary>
    ''' One property serves both the account-user schema and the data definition, so both interfaces
    ''' always report the same name. GetFields passes it to every DBField, and Fn uses it when a
    ''' table-qualified name is asked for.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsAccountUserSchema.TableName, Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#End Region

#Region "actual table schema                                            *	"

    ''' <summary>
    ''' Holds the cached column collection; it stays Nothing until DBFields is first read, and every
    ''' call to GetFields replaces it.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    'Public enum for all the fields in this table
    Public Enum Fields
        ''' <summary>
        ''' Each member's ToString is the column name used by GetFields, Fn and the indexer, so
        ''' renaming a member renames the column everywhere at once. Members are listed in the same
        ''' order GetFields adds them.
        ''' </summary>
        GUID
        WorkOrderExternalSystemSyncMainGUID
        SiteGUID
        WorkFlowGUID
        Description
        Created_By_User_GUID
        Open_Date
        Close_Date
        Current_Status
        BuildingGUID
        SwitchGUID
        OrganizationGUID
        SubscriberGUID
        AccountGUID
        Alternate_Order_Number
        Contact_Name
        Contact_Phone
        IsTroubleTicket
        TCOGuid
        Due_Date
        WorkOrderCategoryGUID
        ''' <summary>
        ''' The thirty misc members, 1 through 30, each become a nullable string column of length 50
        ''' in GetFields.
        ''' </summary>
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
    ''' Gets the fields for this table, in enum order.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' Assigns the cache directly as well as returning it, so calling GetFields a second time
        ' discards the old collection and rebuilds every DBField.
        m_DbFields = New DBFieldCollection

        'GUID
        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString,
                                    True, GetType(Guid), , DbFieldDefault.IsGuid))

        ' The relationship to the main sync record is created with a label string; this column and
        ' GUID, SiteGUID and Current_Status are the only ones built with True as the third
        ' argument.
        m_DbFields.Add(New DBField(Me.TableName, Fields.WorkOrderExternalSystemSyncMainGUID.ToString,
                                    True, GetType(Guid), , DbFieldDefault.Null,
                                    WorkOrderExternalSystemSyncMain.GUIDRelationship("Orders and Troubles external system sync"), , ,
                                    "Ties the field map values to the corresponding external system sync main record."))

        'SiteGUID
        m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString,
                                    True, GetType(Guid), , DbFieldDefault.Null,
                                    Site.GUIDRelationship("Site", False), , ,
                                    "Identifies the Site associated with the selected Work Order."))

        'WorkFlowGuid
        m_DbFields.Add(New DBField(Me.TableName, Fields.WorkFlowGUID.ToString,
                                  False, GetType(Guid), , DbFieldDefault.Null,
                                  WorkFlowMain.GUIDRelationship, , ,
                                  "Identifies the Work Flow for the selected Work Order."))


        'Description
        m_DbFields.Add(New DBField(Me.TableName, Fields.Description.ToString,
                                    False, GetType(String), , , , , ,
                                    "Provides a Description for the selected Work Order."))

        'Created_By_User_GUID
        m_DbFields.Add(New DBField(Me.TableName, Fields.Created_By_User_GUID.ToString,
                                     False, GetType(Guid), , DbFieldDefault.Null,
                                    UserLookup.GUIDRelationship("Created_By"), , ,
                                     "Identifies the User who created the Work Order."))

        'Open_Date
        m_DbFields.Add(New DBField(Me.TableName, Fields.Open_Date.ToString,
                                   False, GetType(DateTime), , , , , ,
                                    "Provides the date and time the selected Work Order was opened."))

        'Close_Date
        m_DbFields.Add(New DBField(Me.TableName, Fields.Close_Date.ToString,
                                    False, GetType(DateTime), , , , , ,
                                    "Provides the date and time the selected Work Order was closed."))

        'Current_Status
        Dim f As DBField
        ' Current_Status is built with the short constructor and kept in a local variable, because
        ' its dropdown manager can only be set after construction and before the field is added.
        f = New DBField(Me.TableName, Fields.Current_Status.ToString,
                                  True, GetType(Byte))
        ' Reuses the work order's status dropdown manager, so this column offers the same status
        ' choices as the work order table it feeds.
        f.DropdownManager = WorkOrderMain.DropdownManagerForCurrentStatus
        m_DbFields.Add(f)

        'Building GUID
        Dim oBuildingFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Standard, New String() {Fn(Fields.SiteGUID)})
        ' The filter names the SiteGUID column through Fn, so renaming that enum member changes
        ' what the building filter points at. Its secondary relationship comes from
        ' Building.GUIDRelationship, while the field's own relationship is to the building-site
        ' view.
        oBuildingFilter.SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)
        m_DbFields.Add(New DBField(Me.TableName, Fields.BuildingGUID.ToString,
                                 False, GetType(Guid), , DbFieldDefault.Null,
                                View.BuildingSiteView.GUIDRelationship, , ,
                                "Identifies the Building", , , , oBuildingFilter))
        'Switch GUID
        Dim oSwitchFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Standard, New String() {Fn(Fields.SiteGUID)})
        ' Follows the same pattern as the building filter: keyed on the SiteGUID column name, with
        ' the switch relationship as its secondary relationship and the switch-by-site view as the
        ' field's own relationship.
        oSwitchFilter.SecondarySchemaRelationship = Switch.GUIDRelationship(Nothing)
        m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null,
                                    View.SwitchListBySite.GUIDRelationship, , , "Identifies the Switch.", , , , oSwitchFilter))

        'Organization name
        m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null,
                                   OrgData.GUIDRelationship("Organization_Name"), , , , , New SetMain.DropdownOrganization(Me)))

        'The subscriber related to this
        m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null,
                                   SubscriberMain.GUIDRelationship, , , "The subscriber related to this work order.", , New SetMain.DropdownSubscriber))

        'The account related to this project.
        m_DbFields.Add(New DBField(Me.TableName, Fields.AccountGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null, BillingAccount.GUIDRelationship(True, Nothing), , , "The account related to this project.", , New SetMain.DropdownAccountNumber(Me)))

        ' String columns with explicit sizes: 35 for the alternate order number, 50 for each
        ' contact field, all defaulting to Null.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Alternate_Order_Number.ToString, False, GetType(String), 35, DbFieldDefault.Null))
        'Contact Name
        m_DbFields.Add(New DBField(Me.TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, DbFieldDefault.Null))
        'Contact Phone
        m_DbFields.Add(New DBField(Me.TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50, DbFieldDefault.Null))

        ' IsTroubleTicket
        m_DbFields.Add(New DBField(Me.TableName, Fields.IsTroubleTicket.ToString, False, GetType(Boolean), , DbFieldDefault.Null, , , , "Separates work orders from trouble tickets."))

        'tco guid
        m_DbFields.Add(New DBField(Me.TableName, Fields.TCOGuid.ToString, False, GetType(Guid), , DbFieldDefault.Null,
                                   Schema.TCOMain.GUIDRelationship("TCO"), , , "Filled when ticket is created from Web Portal."))

        'Due_Date
        m_DbFields.Add(New DBField(Me.TableName, Fields.Due_Date.ToString, False, GetType(DateTime), , , , , ,
                                    "Provides target date for order completion."))

        ' Work Order Category
        m_DbFields.Add(New DBField(Me.TableName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null, WorkOrderCategory.GUIDRelationship, Nothing, Nothing, "Relates to a work order category."))

        'Misc Field 1
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_1.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 2
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_2.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 3
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_3.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 4
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_4.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 5
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_5.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 6
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_6.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 7
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_7.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 8
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_8.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 9
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_9.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 10
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 11
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_11.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 12
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_12.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 13
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_13.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 14
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_14.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 15
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_15.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 16
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_16.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 17
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_17.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 18
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_18.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 19
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_19.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 20
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_20.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 21
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_21.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 22
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_22.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 23
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_23.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 24
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_24.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 25
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_25.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 26
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_26.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 27
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_27.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 28
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_28.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 29
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_29.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        'Misc Field 30
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Trouble_Misc_30.ToString, False, GetType(String), 50, DbFieldDefault.Null, , , , "Misc field for ticket."))

        ' Returns the same collection just stored in m_DbFields, so the caller and the cache share
        ' one instance.
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Only the first read builds the collection; every later read returns that same cached
            ' object, including any changes made to it.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew must already contain a table named TableName. The constraint covers the GUID
        ' column alone, and its name comes from Fn, so it follows any rename of the enum member.
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
    End Sub

    ''' <summary>
    ''' Adds no foreign keys, although several columns carry relationships in GetFields; dsNew is
    ''' left unchanged.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' Creates no indexes; dsNew is left unchanged.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region "Access table and field names                                   *	"

    ''' <summary>
    ''' Returns a reference to the specified field.
    ''' </summary>
    Default Public Overloads ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
        Get
            ' Looks the field up by its enum name, which makes the first use of the indexer build
            ' the whole column collection through DBFields.
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the name of the specified field.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Works from the enum name alone and never touches DBFields, so asking for a name does
            ' not build the cached collection.
            Dim sRet As String
            sRet = WhichField.ToString
            ' For example, Fn(Fields.SiteGUID) returns "SiteGUID", while Fn(Fields.SiteGUID, True)
            ' puts TableName and a dot in front, giving TableName & ".SiteGUID".
            If IncludeTableInName Then
                sRet = TableName & "." & sRet
            End If
            Return sRet
        End Get
    End Property

    ''' <summary>
    ''' Fixed text describing the table's purpose; unlike TableName, it implements no interface
    ''' member.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "This table is used for storing default values for Orders and Troubles external system sync."
        End Get
    End Property

    ''' <summary>
    ''' Always True; nothing in the shown code hides this table.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The interface asks for a billing account column, and this table's AccountGUID column fills
    ''' that role.
    ''' </summary>
    Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
        Get
            Return Me.Fn(Fields.AccountGUID)
        End Get
    End Property

    ''' <summary>
    ''' Gives the interface the OrganizationGUID column name, unqualified by table.
    ''' </summary>
    Public ReadOnly Property FnOrganizationGUID As String Implements IClsAccountUserSchema.FnOrganizationGUID
        Get
            Return Me.Fn(Fields.OrganizationGUID)
        End Get
    End Property

    ''' <summary>
    ''' Gives the interface the SiteGUID column name, the same column the building and switch
    ''' filters are keyed on.
    ''' </summary>
    Public ReadOnly Property FnSiteGUID As String Implements IClsAccountUserSchema.FnSiteGUID
        Get
            Return Me.Fn(Fields.SiteGUID)
        End Get
    End Property

    ''' <summary>
    ''' Gives the interface the SubscriberGUID column name, unqualified by table.
    ''' </summary>
    Public ReadOnly Property FnSubscriberGUID As String Implements IClsAccountUserSchema.FnSubscriberGUID
        Get
            Return Me.Fn(Fields.SubscriberGUID)
        End Get
    End Property
#End Region

End Class

End Namespace
