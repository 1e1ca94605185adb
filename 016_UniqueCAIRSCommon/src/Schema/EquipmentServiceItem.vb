' Describes the columns, constraints, indexes, relations and past column changes of the
' EquipmentServiceItem table so the schema layer can build it into a DataSet. The field list is
' built lazily by GetFields the first time DBFields is read and is then cached in m_DbFields.
' Every later lookup (DBFieldItem, Fn, SQLJoin) resolves an enum member through that cached list,
' so column names come from each DBField's PermName rather than from the enum text. The constraint
' and index methods take a DataSet that must already hold a table named TableName. The shared
' helpers let other tables build foreign keys and relationships that point at this table's GUID
' column.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
  ''' <summary>
  ''' Schema information for the EquipmentServiceItem table
  ''' </summary>
  ''' <remarks></remarks>
  '''#Schema ActiveModules=EquipmentServices
Partial Public Class EquipmentServiceItem
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsChangedSchema

  ''' <summary>
  ''' Lists EquipmentServiceMain, by its type name, as the only action class in the returned meta
  ''' properties.
  ''' </summary>
  Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim AProp As New DBSchema.MetaSchemaProperties
    AProp.ActionClass.Add(GetType(EquipmentServiceMain).Name)
    Return AProp
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Builds a new collection, stores it in m_DbFields and returns it, so calling it again throws
  ''' away the cached list. Columns are added in enum order up to Item_Information_4, then Cost,
  ''' ServiceTypeGUID and BillableTypeGUID. The remaining enum members get no DBField here.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    ' The fifth argument is nonzero only for String columns (255, 50, 40, 60, 20). The third
    ' argument is True only for GUID, EquipmentServiceMainGUID, Equipment_or_Service_ID and
    ' Item_Status.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
    ' The parent table's GUIDRelationship is passed here, as it is for the Warehouse, Vendor and
    ' Site columns below.
    m_DbFields.Add(New DBField(TableName, Fields.EquipmentServiceMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Null, EquipmentServiceMain.GUIDRelationship(), Nothing, SqlAggregateType.None, "Identifies the Billable Cost.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Equipment_or_Service_ID.ToString, True, GetType(String), 255, DbFieldDefault.None, Nothing, Nothing, SqlAggregateType.None, "A unique name to identify for each equipment or service item.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Property_Identifier.ToString, False, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "A unique reference to this item for tracking in a property book.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.WarehouseGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, Warehouse.GUIDRelationship(), Nothing, SqlAggregateType.None, "The warehouse where this item comes from, if any.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, Vendor.GUIDRelationship(), Nothing, SqlAggregateType.None, "The vendor the provided the items.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Serial_Number.ToString, False, GetType(String), 40, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Purchase_Order_Number.ToString, False, GetType(String), 60, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The purchase order number related to these items, if any.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, Site.GUIDRelationship(Nothing, False), Nothing, SqlAggregateType.None, "Identifies the Site for the Billable Cost.", False, Nothing, False, Nothing, Nothing))
    ' Built as a local first so its DropdownManager can be set before it is added. The column is
    ' stored as Byte, and its choices come from the ItemStatus enum.
    Dim ItemStatusField As New DBField(TableName, Fields.Item_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing)
    ItemStatusField.DropdownManager = DropdownManagerForItemStatusType()
    m_DbFields.Add(ItemStatusField)
    m_DbFields.Add(New DBField(TableName, Fields.Total_Quantity_Available.ToString, False, GetType(Decimal), 0, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The total number of available items in this group of items.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Rack.ToString, False, GetType(String), 20, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The rack where the equipment is located.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Shelf.ToString, False, GetType(String), 20, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The shelf where the equipment is located.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Bin.ToString, False, GetType(String), 20, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The bin where the equipment is located.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Item_Information_1.ToString, False, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "Additional information about this item or group of items.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Item_Information_2.ToString, False, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "Additional information about this item or group of items.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Item_Information_3.ToString, False, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "Additional information about this item or group of items.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Item_Information_4.ToString, False, GetType(String), 50, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "Additional information about this item or group of items.", False, Nothing, False, Nothing, Nothing))
    ' The item's cost and service/billing type that 018 VendorMediaImportTemplateColumns' item dropdowns list and filter by.
    m_DbFields.Add(New DBField(TableName, Fields.Cost.ToString, False, GetType(Decimal), 0, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The cost of this item.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.ServiceTypeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The service type of this item.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.BillableTypeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, Nothing, Nothing, SqlAggregateType.None, "The billing type of this item.", False, Nothing, False, Nothing, Nothing))
    Return m_DbFields
  End Function

  ''' <summary>
  ''' Builds the field list only on first access. Every column-name lookup in this class goes
  ''' through here, so the first Fn call also triggers construction.
  ''' </summary>
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  ''' <summary>
  ''' Both constraints are placed on the DataSet table named TableName. The GUID constraint uses the
  ''' short overload, while Property_Identifier passes the extra False and Nothing arguments.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Property_Identifier)}, False, Nothing)
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Uses Cascade for both delete and update, so changing or removing an EquipmentServiceMain row
    ' in the DataSet carries through to its items. The Site, Warehouse and Vendor links below use
    ' Rule.None instead.
    EquipmentServiceMain.RelateToBillableCost(dsNew, TableName, Fn(Fields.EquipmentServiceMainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
    Warehouse.RelateToGUID(dsNew, TableName, Fn(Fields.WarehouseGUID), System.Data.Rule.None, System.Data.Rule.None)
    Vendor.RelateToVendorGUID(dsNew, TableName, Fn(Fields.VendorGUID), System.Data.Rule.None, System.Data.Rule.None)
  End Sub

  ''' <summary>
  ''' Adds one non-unique index for each of the four GUID columns that CreateForeignKeyConstraints
  ''' links to other tables.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WarehouseGUID)})
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.VendorGUID)})
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.EquipmentServiceMainGUID)})
  End Sub
#Region " Miscellaneous Sub Routines "

  ''' <summary>
  ''' Default property: for an instance x, x(Fields.Rack) returns the same DBField as
  ''' DBFields("Rack"). Only members added in GetFields have a matching entry.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  ''' <summary>
  ''' With IncludeTableInName True the result is TableName, a dot, then the field's PermName. With
  ''' the default False, only the PermName is returned.
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Fn = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then Fn = TableName & "." & Fn
    End Get
  End Property
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		SQLJoin = Me.Fn(WhichField, True) & [Operator] & Value
	End Function
#End Region

  ''' <summary>
  ''' Lets another table point one of its columns at this table's GUID. The new instance exists only
  ''' to supply TableName and the GUID field name to CreateForeignKey, with an empty string passed
  ''' between the delete and update rules.
  ''' </summary>
  Friend Shared Sub RelateToEquipmentServiceItemGUID(ByVal p_dsNew As DataSet, _
     ByVal p_TableToRelate As String, _
     ByVal p_BillingBillableItemGUIDFieldToRelate As String, _
     ByVal DeleteRule As Rule, _
     ByVal UpdateRule As Rule)

    Dim SI As New EquipmentServiceItem
    CreateForeignKey(p_dsNew, p_TableToRelate, SI.TableName, p_BillingBillableItemGUIDFieldToRelate, _
        SI.Fn(EquipmentServiceItem.Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

  ''' <summary>
  ''' Always return that this is visible for Schema Synch Window
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      ' Constant True, with no condition checked.
      Return True
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return "Identifies the Billable Cost and the Related and Unrelated Assignments.  Provides One-Time Costs, Date and Time of installation, and the most recent Billed Date and Time for an Item Selected."
    End Get
  End Property

  ''' <summary>
  ''' Shared, so GetFields can attach the manager while the field list is still being built. A new
  ''' manager is created on every call.
  ''' </summary>
  Public Shared Function DropdownManagerForItemStatusType() As DropdownManagerClass
    Return New DropdownManagerClass(GetType(DTO.Table.EquipmentServiceItem.ItemStatus))
  End Function

  ''' <summary>
  ''' Returns a fixed name that is not a member of Fields, so it cannot be resolved through Fn or
  ''' DBFieldItem.
  ''' </summary>
  Public ReadOnly Property FnDropdownSerialNumberGuid() As String
    Get
      Return "SerialNumberGUID"
    End Get
  End Property

  ''' <summary>
  ''' Identifies Changes to the schema
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
#Region "Schema Changes"
  ''' <summary>
  ''' Returns a fresh list on each call with two entries: one deleted column, and one rename from
  ''' BillableCostGUID to the current EquipmentServiceMainGUID name. Each entry carries a DateTime.
  ''' </summary>
  Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
    Dim xList As List(Of Utility.ChangeSchemaItem) = New List(Of Utility.ChangeSchemaItem)()

    xList.Add(Utility.ChangeSchemaItem.DeletedField("Import_Project_GUID", New DateTime(2013, 8, 8)))
    xList.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostGUID", Fields.EquipmentServiceMainGUID.ToString, New Date(2021, 11, 4)))
    Return xList
  End Function
#End Region

  ''' <summary>
  ''' Builds the relationship object that other tables pass to their own DBField for a column
  ''' pointing here. It keys on GUID and lists Equipment_or_Service_ID, Serial_Number and
  ''' Property_Identifier in that order.
  ''' </summary>
  Friend Shared Function GUIDRelationship() As SchemaRelationship
    Dim SI As New EquipmentServiceItem
    Return New SchemaRelationship(SI, Fields.GUID.ToString, _
      New String() {Fields.Equipment_or_Service_ID.ToString, Fields.Serial_Number.ToString, Fields.Property_Identifier.ToString})
  End Function

    ''' <summary>
    ''' Member names are turned into strings with ToString to look up fields, so renaming a member
    ''' changes the key used in DBFields. Members after Item_Information_4, other than Cost,
    ''' ServiceTypeGUID and BillableTypeGUID, have no DBField in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        EquipmentServiceMainGUID
        Equipment_or_Service_ID
        Property_Identifier
        WarehouseGUID
        VendorGUID
        Serial_Number
        Purchase_Order_Number
        SiteGUID
        Item_Status
        Total_Quantity_Available
        Rack
        Shelf
        Bin
        Item_Information_1
        Item_Information_2
        Item_Information_3
        Item_Information_4
        Description
        Name
        PartNumber
        EquipmentServiceAssignedItemGUID
        Entity_Name
        Package
        Entity_Guid
        Suggested_Sell
        BillableID
        Cost
        ServiceTypeGUID
        EquipmentGUID
        BillableTypeGUID
        Quantity
        ParentGUID
    End Enum
End Class

End Namespace
