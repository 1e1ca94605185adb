' Describes the work ticket table for the schema layer: its columns with types, lengths, defaults,
' lookup relationships and descriptions, plus the unique constraints, foreign keys and indexes it
' applies to a DataSet. DBFields builds the column collection once through GetFields and caches it
' in m_DbFields. Fn, DBFieldItem and SQLJoin find a column by the Fields enum member's name, and
' the constraint, key and index methods name their columns through Fn, so each enum member they
' use must match a field added in GetFields. The DataSet methods expect dsNew to already hold a
' table named TableName. The shared helpers create a throwaway WorkTicket so other schemas can
' point at this table's GUID column.
Imports Unique.Utilities

Namespace Schema
Partial Public Class WorkTicket
    Inherits BaseWorkTicketBetaSchema
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Builds a new properties object on every call, with "WorkOrder" as its only action class
    ''' entry, so callers never share or change a cached instance.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim ReturnValue As New Meta.DBSchema.MetaSchemaProperties
        ReturnValue.ActionClass.Add("WorkOrder")
        Return ReturnValue
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            ' Every column, constraint, key and index below is qualified by this name, so it also
            ' chooses which table in dsNew the DataSet methods change.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection before adding anything, so calling it again
    ''' throws away the cached fields. The order of the Add calls sets the order of the columns in
    ''' the collection.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection
        Dim ThisDBField As DBField
        ' Each field is keyed by the enum member's ToString, which is what DBFieldItem later looks
        ' up; Fields.GUID becomes the key "GUID".
        ThisDBField = New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid))
        m_DbFields.Add(ThisDBField)

        ' The numeric argument after the type is a length, here 255 for the title; fields that
        ' leave it empty take whatever DBField assumes for an omitted length.
        ThisDBField = New DBField(Me.TableName, Fields.Work_Ticket_Title.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, p_sqlAggregateTypeInView:=DBField.SqlAggregateType.None _
                                  , p_fieldDescription:="A brief title describing the issue related to this work ticket.")
        m_DbFields.Add(ThisDBField)
        ThisDBField = New DBField(Me.TableName, Fields.Order_Number.ToString, True, GetType(System.String), 45, DbFieldDefault.EmptyString, p_sqlAggregateTypeInView:=DBField.SqlAggregateType.None _
                                  , p_fieldDescription:="Defines the Order Number for the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ' The Site relationship is built with the "Site" name and False, while most other
        ' relationships here use the parameterless form.
        ThisDBField = New DBField(Me.TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.EmptyString, Site.GUIDRelationship("Site", False), p_fieldDescription:="Identifies the Site associated with the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.WorkFlowGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, WorkFlowMain.GUIDRelationship(), p_fieldDescription:="Identifies the Work Flow for the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Description.ToString, False, GetType(System.String), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides a Description for the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.CreatedByUserGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, UserLookup.GUIDRelationship("Created_By"), p_fieldDescription:="Identifies the User who created the Work Ticket.")
        m_DbFields.Add(ThisDBField)

        '30676---start---add created by subscriber
        ThisDBField = New DBField(Me.TableName, Fields.CreatedBySubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, SubscriberMain.GUIDRelationship("Created_By_Subscriber"), p_fieldDescription:="Identifies the Subscriber who created the Work Ticket.")
        m_DbFields.Add(ThisDBField)
        '30676---end---add created by subscriber

        ThisDBField = New DBField(Me.TableName, Fields.Open_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides the date and time the selected Work Ticket was opened.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Close_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides the date and time the selected Work Ticket was closed.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.System_Open_Date.ToString, True, GetType(System.DateTime), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides the Date and Time the System opened the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.System_Close_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides the Date and time the System closed the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        ' Current_Status is stored as a Byte, but the dropdown manager attached here turns it into
        ' choices from the DTO CurrentStatus enum.
        ThisDBField = New DBField(Me.TableName, Fields.Current_Status.ToString, True, GetType(System.Byte), , DbFieldDefault.EmptyString, p_fieldDescription:="The status of this work ticket.")
        ThisDBField.DropdownManager = DropdownManagerForCurrentStatus()
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Current_Time_Frame.ToString, True, GetType(System.Byte), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides the current location in the Time Frame for the selected Work Ticket.")
        m_DbFields.Add(ThisDBField)

        Dim SiteRelation As New Unique.Utilities.DBField.SchemaRelationshipFilter(Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, Me.Fn(WorkTicket.Fields.SiteGUID))
        ' With the AllFieldsPresent filter, building choices are narrowed through the Building
        ' relationship using the ticket's SiteGUID value, with the BuildingSiteView relationship
        ' as the main lookup.
        SiteRelation.SecondarySchemaRelationship = Building.GUIDRelationship()
        ' Arguments here are positional, so the description "Identifies the Building" and
        ' SiteRelation must stay in these exact slots of the DBField constructor.
        ThisDBField = New DBField(Me.TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, View.BuildingSiteView.GUIDRelationship(), , , "Identifies the Building", , , , SiteRelation)
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, Switch.GUIDRelationship(), p_fieldDescription:="The switch related to this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, OrgData.GUIDRelationship("Organization_Name"), p_fieldDescription:="The organization related to this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, SubscriberMain.GUIDRelationship(), p_fieldDescription:="The subscriber related to this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, BillingAccount.GUIDRelationship(), p_fieldDescription:="The account related to this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Estimated_Hours.ToString, False, GetType(System.Int32), , DbFieldDefault.EmptyString, p_fieldDescription:="The estimated number of hours to complete this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Estimated_Minimum_Hours.ToString, False, GetType(System.Int32), , DbFieldDefault.EmptyString, p_fieldDescription:="A minimum estimate of the number of hours to complete this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Estimated_Maximum_Hours.ToString, False, GetType(System.Int32), , DbFieldDefault.EmptyString, p_fieldDescription:="A maximum estimate of the number of hours to complete this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.SeverityGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, WorkTicketSeverity.GUIDRelationship(), p_fieldDescription:="The related severity for this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.CustomStatusGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, WorkTicketCustomStatus.GUIDRelationship(), p_fieldDescription:="None")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.CategoryGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, WorkTicketCategory.GUIDRelationship(), p_fieldDescription:="The category that this work ticket is related to.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Alternate_Order_Number.ToString, False, GetType(System.String), 35, DbFieldDefault.EmptyString, p_sqlAggregateTypeInView:=DBField.SqlAggregateType.None _
                                  , p_fieldDescription:="An alternate order number that could be from another system.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Contact_Name.ToString, False, GetType(System.String), 50, DbFieldDefault.EmptyString, p_sqlAggregateTypeInView:=DBField.SqlAggregateType.None _
                                  , p_fieldDescription:="The name of the person to contact about this work ticket.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Contact_Phone.ToString, False, GetType(System.String), 50, DbFieldDefault.EmptyString, p_sqlAggregateTypeInView:=DBField.SqlAggregateType.None _
                                  , p_fieldDescription:="The primary phone number of the person to contact about this work ticket.")
        m_DbFields.Add(ThisDBField)

        ' Is_Trouble_Ticket uses DbFieldDefault.EmptyFalse, while every other field in this list
        ' uses EmptyString.
        ThisDBField = New DBField(Me.TableName, Fields.Is_Trouble_Ticket.ToString, True, GetType(System.Boolean), , DbFieldDefault.EmptyFalse, p_fieldDescription:="Separates work orders from trouble tickets.")
        m_DbFields.Add(ThisDBField)
        ThisDBField = New DBField(Me.TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.EmptyString, TCOMain.GUIDRelationship("TCO"), p_fieldDescription:="Filled when ticket is created from Web Portal.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Due_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.EmptyString, p_fieldDescription:="Provides target date for work ticket completion.")
        m_DbFields.Add(ThisDBField)

        ThisDBField = New DBField(Me.TableName, Fields.Portal_Request.ToString, False, GetType(System.String), , DbFieldDefault.EmptyString, p_fieldDescription:="Carry request info from subscriber portal.")
        m_DbFields.Add(ThisDBField)
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the collection lazily on first access and then returns the cached one for this
    ''' instance. Every Fn and DBFieldItem call goes through here, so the first column lookup pays
    ''' for the full GetFields build.
    ''' </summary>
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Sets constraints for the table schema represented by the dsNew
    ''' parameter.
    ''' </summary>
    ''' <param name="dsNew">Represents the schema for the work ticket table.</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Make Order Number unique
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Order_Number)})
        ' Order_Number and GUID each get their own single-column unique constraint, so each must
        ' be unique by itself, not only as a pair.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    ''' <summary>
    ''' Modifies the table schema represented by the dsNew parameter so that
    ''' foreign key constraints are consistent with the relationships between
    ''' this table and other tables
    ''' </summary>
    ''' <param name="dsNew">Represents the schema for the work ticket table.</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


        ' Each helper adds a foreign key from a column in this table to the related table's key.
        ' WorkFlowGUID and BuildingGUID pass Rule.SetNull for both delete and update, and the
        ' other calls leave the rules to each helper.
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
        WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.SetNull, Rule.SetNull)
        Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), Rule.SetNull, Rule.SetNull)
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))

        ' SubscriberGUID and CreatedBySubscriberGUID both relate to SubscriberMain through the
        ' same helper, which gives this table two separate keys to one parent table.
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))

        '30676----start---add created by subscriber
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.CreatedBySubscriberGUID))
        '30676----end---add created by subscriber

        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID))

        ' The severity, custom status and category keys go through each table's RelateToGUID, the
        ' same pattern this class provides to other schemas at the bottom of the file.
        WorkTicketSeverity.RelateToGUID(dsNew, TableName, Fn(Fields.SeverityGUID))
        WorkTicketCustomStatus.RelateToGUID(dsNew, TableName, Fn(Fields.CustomStatusGUID))
        '31730----start----add switch
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))
        '31730---end---add switch
        TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGuid))
        WorkTicketCategory.RelateToGUID(dsNew, TableName, Fn(Fields.CategoryGUID))
    End Sub

    ''' <summary>
    ''' Sets indexes for the table schema represented by the dsNew parameter.
    ''' </summary>
    ''' <param name="dsNew">Represents the schema for the work ticket table.</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Each call creates a non-unique index on one column. Order_Number and GUID are covered
        ' only by the unique constraints above, not by a call here.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Current_Status)})

        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CreatedByUserGUID)})
        '30676----start---add created by index
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CreatedBySubscriberGUID)})
        '30676----end---add created by index

        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AccountGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SubscriberGUID)})

        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SeverityGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CustomStatusGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})

        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TCOGuid)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CategoryGUID)})
    End Sub

    ''' <summary>
    ''' As the default property, it lets code write schema(Fields.X) to get the DBField. The enum
    ''' member's name is the lookup key, so renaming a member without renaming its field breaks the
    ''' lookup.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName rather than the enum text. With IncludeTableInName set, it puts
    ''' TableName and a dot in front, so Fn(Fields.GUID, True) gives the table name, a dot, then the
    ''' GUID column's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ReturnValue As String
            ReturnValue = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ReturnValue = TableName & "." & ReturnValue
            End If
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Joins the table-qualified column, the operator and the value with no spaces, quotes or
    ''' escaping added. SQLJoin(Fields.Current_Status, " = ", "2") gives the qualified column
    ''' followed by " = 2", so any spacing must be in Operator and any quoting in Value.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, _
                     ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Other schemas call this to add a foreign key from their p_relatedGUIDFieldName column in
    ''' p_TableToRelate to this table's GUID column, with the delete and update rules they choose. A
    ''' new WorkTicket is created only to read its table and column names.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, _
                                      p_TableToRelate As String, _
                                      p_relatedGUIDFieldName As String, _
                                      DeleteRule As Rule, UpdateRule As Rule)
        Dim ThisTable As New WorkTicket
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ThisTable.TableName, p_relatedGUIDFieldName, ThisTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' Describes a lookup keyed on GUID that shows Order_Number and Description, and renames the
    ''' linking field to "Work_Ticket" for display.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim ThisTable As New WorkTicket

        Dim ReturnValue As New DBField.SchemaRelationship(ThisTable, ThisTable.Fn(Fields.GUID), ThisTable.Fn(Fields.Order_Number), ThisTable.Fn(Fields.Description))
        ReturnValue.CustomTranslatedFieldName = "Work_Ticket"
        Return ReturnValue
    End Function
#Region "Database Definition"
    ''' <summary>
    ''' Per-instance cache of the column definitions. It stays Nothing until DBFields or GetFields
    ''' first runs, and GetFields overwrites it whenever it runs.
    ''' </summary>
    Private m_DbFields As DBFieldCollection


    ''' <summary>
    ''' Always returns True, so this table is never hidden by this flag.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' This text describes the table and is not the Description column, which is reached through
    ''' Fields.Description.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "A single work order or trouble ticket."
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Shared, so field definitions can get it without an instance. Each call returns a new manager
    ''' bound to the DTO CurrentStatus enum type.
    ''' </summary>
    Public Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(DTO.Table.WorkTicket.CurrentStatus))
    End Function
    ''' <summary>
    ''' Member names double as the field keys that GetFields assigns and DBFieldItem looks up, so
    ''' adding a column needs both a member here and a matching Add in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        Work_Ticket_Title
        Order_Number
        SiteGUID
        WorkFlowGUID
        Description
        CreatedByUserGUID
        CreatedBySubscriberGUID
        Open_Date
        Close_Date
        System_Open_Date
        System_Close_Date
        Current_Status
        Current_Time_Frame
        BuildingGUID
        SwitchGUID
        OrganizationGUID
        SubscriberGUID
        AccountGUID
        Estimated_Hours
        Estimated_Minimum_Hours
        Estimated_Maximum_Hours
        SeverityGUID
        CustomStatusGUID
        CategoryGUID
        Alternate_Order_Number
        Contact_Name
        Contact_Phone
        Is_Trouble_Ticket
        TCOGuid
        Due_Date
        Portal_Request
    End Enum
End Class
End Namespace
