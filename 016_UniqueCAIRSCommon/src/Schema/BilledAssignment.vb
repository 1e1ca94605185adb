' Describes the billed assignment table to the schema tooling: its columns, the unique key,
' foreign keys and indexes built into a DataSet, plus metadata for sync and editing. GetFields
' builds the column list once, and DBFields caches it in m_DbFields. Fn, DBFieldItem and SQLJoin
' all look columns up through that cache, so an enum member must be added in GetFields before it
' can be named. Rows nest under one another through ParentGUID, which points back at this table's
' own GUID. Item_Type selects which association schema applies and whether account management is
' offered.
Imports System.Data.SqlTypes
Imports Unique.CAIRS.Common.BLL
Imports Unique.CAIRS.Common.DAL
Imports Unique.CoreBase
Imports Unique.CoreBase.Exceptions
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ListMod
Imports Unique.Utilities.TypeMod

Namespace Schema
Partial Public Class BilledAssignment
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Registers the two billing action classes and asks sync to carry Item_Number_or_Name. It also
    ''' fills CanEditFields from every column and turns off creating new rows from a report.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnObject = New DBSchema.MetaSchemaProperties

        returnObject.ActionClass.Add("BillingAccount")
        returnObject.ActionClass.Add("BilledAssignmentAccount")
        returnObject.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Item_Number_or_Name))
        AddCannotEditFields(returnObject.CanEditFields)
        returnObject.AllowNewFromReport = False
        Return returnObject
    End Function

    ''' <summary>
    ''' Adds one entry per column in DBFields, each with the value False, so a column added to
    ''' GetFields gets an entry here without further change. A key already present in the dictionary
    ''' would make Dictionary.Add throw.
    ''' </summary>
    Private Sub AddCannotEditFields(ByVal cannotEditFields As Dictionary(Of String, Boolean))
        Dim callRecordSchema = New CallRecord
        For Each field In DBFields
            cannotEditFields.Add(field.PermName, False)
        Next
    End Sub

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property 'IClsDatabaseSchema.TableName ReadOnly Property

    ''' <summary>
    ''' Builds the column list in table order, storing it in m_DbFields as well as returning it.
    ''' Column names come from Fields.ToString, and Visual Basic matches names without regard to
    ''' case. So Fields.Install_Date resolves to the member declared as INSTALL_DATE, and the column
    ''' is named INSTALL_DATE; the same holds for DELETE_DATE.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        ' GUID gets a new Guid by default. It is the column that the unique constraint, the
        ' ParentGUID self-reference and GUIDRelationship all key on.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),,
                           DbFieldDefault.GetNewGuid))
        ' ParentGUID refers back to GUID in this same table (see CreateForeignKeyConstraints), so
        ' assignments can sit under other assignments.
        m_DbFields.Add(New DBField(TableName, Fields.ParentGUID.ToString, False, GetType(Guid),,
                           DbFieldDefault.NoDefault,,,,
                           ""))
        m_DbFields.Add(New DBField(TableName, Fields.Item_Number_or_Name.ToString, False, GetType(String), 255,
                           DbFieldDefault.NoDefault,,,,
                           "Provides the Assignment Name."))

        ' Item_Type is stored as a Byte, and its dropdown is built over the ItemType enum.
        ' GetAssociationSchema and ItemTypeHasAccountManagement switch on the same enum.
        Dim field2 As New DBField(TableName, Fields.Item_Type.ToString, False, GetType(Byte),,
                           DbFieldDefault.NoDefault,,,,
                           "Provides the Assignment Type.")
        field2.DropdownManager = New DBField.DropdownManagerClass(GetType(ItemType))
        m_DbFields.Add(field2)

        m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False,
                                   GetType(Guid),,
                                   DbFieldDefault.NoDefault,,,,
                                   "Identifies the Building for the Assignment."))

        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False,
                                   GetType(Guid),,
                                   DbFieldDefault.NoDefault,,,,
                                   "Identifies the Site for the Assignment."))
        ' CustomerCodeGUID carries a relationship to BillingCustomerCode as field metadata, but
        ' CreateForeignKeyConstraints adds no database key for this column.
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False,
                                    GetType(Guid),,
                           DbFieldDefault.NoDefault, BillingCustomerCode.GUIDRelationship,,,
                           "Relates to the customer code responsible for the billing information in this assignment.", False))
        m_DbFields.Add(New DBField(TableName, Fields.Install_Date.ToString, True, GetType(Date),,
                           DbFieldDefault.NoDefault,,,,
                           "Provides the Date and Time of the Installation."))
        m_DbFields.Add(New DBField(TableName, Fields.Delete_Date.ToString, False, GetType(DateTime),,
                           DbFieldDefault.NoDefault,,,,
                           "Provides the Date and Time of Deletion."))
        ' Named arguments skip the optional parameters between data type and description, which
        ' the positional calls above leave empty.
        m_DbFields.Add(New DBField(TableName, Fields.Last_Billed_Date.ToString, False, p_dataType:=GetType(Date),
                           p_fieldDefaultValue:=DbFieldDefault.NoDefault,
                           p_fieldDescription:="Provides the Last (most Recent) Billed Date and Time for the selected Item."))

        Return m_DbFields

    End Function 'GetFields

    ''' <summary>
    ''' Built on first read; later reads return the cached collection, so every lookup through Fn or
    ''' DBFieldItem on this instance uses the same collection.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property 'IClsDatabaseSchema.DBFields ReadOnly Property

    ''' <summary>
    ''' Adds a nonclustered unique constraint on GUID alone, placed in the Billing filegroup.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim constraintArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
        constraintArgs.ClusteringOption = ClusterType.NonClustered
        constraintArgs.FileGroup = "Billing"
        constraintArgs.SetFieldsToIndex({Fn(Fields.GUID)})
        CreateUNIQUEConstraint(constraintArgs)

    End Sub

    ''' <summary>
    ''' Creates three keys: ParentGUID to this table's own GUID with the helper's default None
    ''' rules, SiteGUID to Site, and BuildingGUID to Building with SetNull and None passed as the
    ''' rule arguments.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.ParentGUID))
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
        Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Adds single-column non-unique indexes on name, ParentGUID and SiteGUID. It then adds one on
    ''' Item_Type that also includes GUID, ParentGUID, name and both dates, so a query filtering by
    ''' type can read those columns from the index alone.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Item_Number_or_Name)})
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ParentGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SiteGUID)})
        Dim indexArgs As New ADOMod.BuildIndexArgs
        indexArgs.Table = dsNew.Tables(TblName)
        indexArgs.SetFieldsToIndex({Fn(Fields.Item_Type)})
        indexArgs.SetAdditionalIncludeFieldsInIndex({Fn(Fields.GUID), Fn(Fields.ParentGUID), Fn(Fields.Item_Number_or_Name), Fn(Fields.Install_Date), Fn(Fields.Delete_Date)})
        CreateIndexNonUnique(indexArgs)
    End Sub

    ''' <summary>
    ''' Looks a column up by the enum member's text, so only the members GetFields adds have an
    ''' entry; most members of Fields are not columns of this table.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property 'DBField(WhichField)  ReadOnly Property

    ''' <summary>
    ''' Returns the column's PermName, prefixed with the table name and a dot when
    ''' IncludeTableInName is True. For example, a PermName of ParentGUID becomes the TblName text
    ''' followed by .ParentGUID.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FieldName As String
            FieldName = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = TableName & "." & FieldName
            Return FieldName
        End Get
    End Property 'PermName

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


#Region "Relationships"

    ''' <summary>
    ''' Shared helper that other schemas call to point one of their columns at this table's GUID. A
    ''' throwaway instance supplies the table name and the GUID column name, and both rules default
    ''' to None.
    ''' </summary>
    Friend Shared Sub RelateToBilledAssignmentGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String,
                                          ByVal p_FieldToRelate As String,
                                          Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None,
                                          Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
        Dim t_Site As New BilledAssignment
        CreateForeignKey(p_dsNew, p_TableToRelate, t_Site.TableName, p_FieldToRelate,
                 t_Site.Fn(BilledAssignment.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Returns a new dropdown manager over ItemType on each call, built the same way as the one
    ''' GetFields attaches to Item_Type.
    ''' </summary>
    Friend Shared Function ItemTypeDropDown() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(ItemType))
    End Function

    ''' <summary>
    ''' Relationship keyed on this table's GUID, with Item_Number_or_Name passed as the related
    ''' field list.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim tempBas As New BilledAssignment
        Return New DBField.SchemaRelationship(tempBas, BilledAssignment.Fields.GUID.ToString, {BilledAssignment.Fields.Item_Number_or_Name.ToString})
    End Function 'GUIDRelationship

#End Region

    'VisibleToUser  ReadOnly Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property 'IClsDataDefinition.VisibleToUser ReadOnly Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property

    ''' <summary>
    ''' Pairs Assignment_Name with Item_Number_or_Name and Assignment_Type with Item_Type, both with
    ''' the same change date, for the changed-schema interface.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ChangesList = New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        ChangesList.Add(New Utility.ChangeSchemaItem("Assignment_Name", Fields.Item_Number_or_Name.ToString, New Date(2011, 10, 28)))
        ChangesList.Add(New Utility.ChangeSchemaItem("Assignment_Type", Fields.Item_Type.ToString, New Date(2011, 10, 28)))
        Return ChangesList
    End Function

    ''' <summary>
    ''' Maps each listed item type to a new association schema object. Project, and any type not
    ''' listed, throws InformationMessageException naming the type, so a new ItemType value needs a
    ''' case here before its related record can be resolved.
    ''' </summary>
    Public Function GetAssociationSchema(itemType As ItemType) As IClsBilledAssignmentAssociationSchema
        Select Case itemType
            Case DTO.Table.BilledAssignment.ItemType.Circuit
                Return New BilledAssignmentCircuitAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Network_Device
                Return New BilledAssignmentNetworkDeviceAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Old_Cell_Phone
                Return New BilledAssignmentCellPhoneAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Circuit_Segment
                Return New BilledAssignmentSegmentAssoc()
            Case DTO.Table.BilledAssignment.ItemType.General_Task
                Return New BilledAssignmentGeneralTaskAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Order_or_Trouble
                Return New BilledAssignmentOrderAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Organization
                Return New BilledAssignmentOrgAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Subscriber
                Return New BilledAssignmentSubscriberAssoc()
            Case DTO.Table.BilledAssignment.ItemType.SetMain
                Return New BilledAssignmentSetMainAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Customer_Code
                Return New BilledAssignmentCustomerCodeAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Hardware
                Return New BilledAssignmentHardwareAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Standard_Set_Device
                Return New BilledAssignmentStandardSetDeviceAssoc()
            Case DTO.Table.BilledAssignment.ItemType.Bulk_Import_Project
                Return New BilledAssignmentBulkImportProjectAssoc()
            Case Else
                Throw New InformationMessageException("The configured item type, " + itemType.ToString + ", does not have a related record.")
        End Select
    End Function


    ''' <summary>
    ''' Returns False only for Project, Order_or_Trouble and Subscriber; every other type, including
    ''' any later added to ItemType, falls to Case Else and returns True.
    ''' </summary>
    Public Function ItemTypeHasAccountManagement(ByVal itemType As ItemType) As Boolean
        Select Case itemType
            Case DTO.Table.BilledAssignment.ItemType.Project
                Return False
            Case DTO.Table.BilledAssignment.ItemType.Order_or_Trouble
                Return False
            Case DTO.Table.BilledAssignment.ItemType.Subscriber
                Return False
            Case Else
                Return True
        End Select

    End Function
    ''' <summary>
    ''' Member names double as column names through ToString, so renaming a member that GetFields
    ''' uses renames its column. Members that GetFields does not add have no entry in DBFields.
    ''' </summary>
    Public Enum Fields
        Item_Number_or_Name
        Item_Type
        ItemCode
        CustomerCodeGUID
        ItemType
        AssnType
        GUID
        ParentGUID
        INSTALL_DATE
        DELETE_DATE
        SiteGUID
        BillingEndDate
        BilledAssignmentParentGUID
        BasType
        DeleteDate
        Customer_Code_GUID
        Number_Or_Name
        AssignmentGuid
        ProductCatalogId
        DtcBilledAssignmentActivityCreateDt
        ChargeType
        BilledAssignmentGuid
        BillingTypeGUID
        ToDate
        AssignType
        BilledAsignment_GUID
        DevName
        Type_GUID
        Effective
        UniqueID
        BilledAssBillingAcctGuid
        BilledAssBAType
        BilledAssCustRequestServDate
        SubscriberGuid
        BilledAssignmentProcessTypeID
        PrimaryKey
        Delete_Flag
        End_Date
        Last_Billed_Date
        BuildingGUID
    End Enum
End Class
End Namespace
