' Describes the database table that holds equipment and service items attached to a billed
' assignment: its columns, its unique key, its foreign keys, its indexes, a column-rename history
' and sync metadata. The Fields enum is the single source of column names, because Fn, GetFields
' and DBFieldItem all turn enum members into strings with ToString. DBFields builds the column
' collection once per instance on first read and caches it in m_DbFields. CreateTableConstraints,
' CreateForeignKeyConstraints and CreateIndexes each look up the table in the passed DataSet by
' TableName, so that table must already be present when they run.
Imports Unique.Cairs.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.FldRule
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase
Imports GC = Unique.Cairs.APIBase.GlobalConstants

Namespace Schema
Partial Public Class EquipmentServiceAssignedItem
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, cairs.Common.Schema.IClsChangedSchema

    ''' <summary>
    ''' Each member name is used verbatim as a column name. Renaming a member therefore renames the
    ''' emitted column, and such a rename needs a matching entry in GetChanges.
    ''' </summary>
    Public Enum Fields
        GUID
        BilledAssignmentGUID 
        EquipmentServiceItemGUID
        Item_Miscellaneous_1 
        Item_Miscellaneous_2 
        Item_Miscellaneous_3 
        Item_Miscellaneous_4 
        Item_Miscellaneous_5 
        Install_Date
        Delete_Date
        Adjusted_One_Time_Cost
        Adjusted_Recurring_Cost
        Quantity
        TechnicianGUID
        Location
        WorkOrderGUID 
        WorkPackageGUID 
        VendorMediaImportProjectGUID
        VendorMediaImportPrjFileGUID
        VendorMediaImportPrjGroupGUID
        Notes 
        Imported_Foreign_Currency_One_Time_Cost 
        Imported_Foreign_Currency_Recurring_Cost 
        DateRequested
        ENABLED
        InventoryDate
        IsPriced
        LastBillingDate
        PackageOrder
        Priority
        ProratedCost
        End_User_Individual_Name
    End Enum

#Region "Rename Change Management"
    ''' <summary>
    ''' Builds a fresh list on every call with one entry, mapping the old column name
    ''' BillableItemGUID to the current EquipmentServiceItemGUID name. The new name is taken from
    ''' the enum, so this entry follows that member if it is ever renamed.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements cairs.Common.Schema.IClsChangedSchema.GetChanges
        Dim oRet = New List(Of Utility.ChangeSchemaItem)()
        oRet.Add(Utility.ChangeSchemaItem.RenamedField("BillableItemGUID", Fields.EquipmentServiceItemGUID.ToString, #11/4/2021#))
        Return oRet
    End Function
#End Region

    ''' <summary>
    ''' Builds new metadata on every call. It registers two action class names and lists the two
    ''' parent links, BilledAssignmentGUID and EquipmentServiceItemGUID, as the fields sync needs,
    ''' with their names resolved through Fn.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim oRet As New MetaSchemaProperties
        oRet.ActionClass.Add("BillingAccount")
        oRet.ActionClass.Add("BilledAssignmentAccount")
        oRet.SwitchSyncProps.FieldsNeededBySync.Add(Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
        oRet.SwitchSyncProps.FieldsNeededBySync.Add(Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
        Return oRet
    End Function


    ''' <summary>
    ''' Exposes TblName through the TableOrViewName member of the interface. The rest of the class
    ''' reads the table name through this property; CreateIndexes is the one place that reads
    ''' TblName directly, and gets the same value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Describes the database table in terms of fields used by our utility functions. (this is optional but it makes the program more robust)
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetFields() As Utilities.DBFieldCollection
        ' Replaces m_DbFields on every call and returns the new collection. DBFields calls this
        ' only while the field is Nothing, so normally the list is built once. The third
        ' constructor argument is True only for GUID, BilledAssignmentGUID,
        ' EquipmentServiceItemGUID and Install_Date.
        m_DbFields = New Utilities.DBFieldCollection
        ''''GLOBAL ID
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Identifies the Billed Assignment."))
        ' This column and TechnicianGUID are the only two that pass a relationship object into the
        ' field definition.
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, EquipmentServiceItem.GUIDRelationship, , , "Identifies the Billable Item."))
        ' The five miscellaneous text columns share the 255-character length. Location and
        ' End_User_Individual_Name use 100, and Notes passes no length.
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_1.ToString, False, GetType(System.String), 255, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Other information about the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_2.ToString, False, GetType(System.String), 255, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Other information about the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_3.ToString, False, GetType(System.String), 255, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Other information about the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_4.ToString, False, GetType(System.String), 255, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Other information about the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_5.ToString, False, GetType(System.String), 255, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Other information about the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Install_Date.ToString, True, GetType(System.DateTime), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Date and Time of the Installation."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Delete_Date.ToString, False, GetType(System.DateTime), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Delete Date."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost.ToString, False, GetType(System.Decimal), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Adjusted One Time Cost."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost.ToString, False, GetType(System.Decimal), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Adjusted Recurring One Time Cost."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Quantity.ToString, False, GetType(System.Decimal), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Quantity."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.TechnicianGUID.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, Technician.GuidRelationship, , , "The technician who performed the service or installed the equipment."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Location.ToString, False, GetType(System.String), 100, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Location."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.WorkOrderGUID.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Indentifies the Work Order."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.WorkPackageGuid.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Indentifies the Work Package that this record was created from."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGuid.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Identifies the Vendor Media Import Project."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGuid.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Identifies the Vendor Media Import Project File."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGuid.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Identifies the Vendor Media Import Project Group File."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Notes.ToString, False, GetType(System.String), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Additional notes related to this item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost.ToString, False, GetType(System.Decimal), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Imported Foreign Currency One Time Cost."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost.ToString, False, GetType(System.Decimal), , Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "Provides the Imported Foreign Currency Recurring One Time Cost."))
        ' The fields from DateRequested through ProratedCost leave the DbFieldDefault argument
        ' empty, unlike the fields above them. End_User_Individual_Name goes back to passing
        ' NonUserVisible_NoDefault.
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.DateRequested.ToString, False, GetType(Date), , , , , , "The date the item was requested."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.ENABLED.ToString, False, GetType(Boolean), , , , , , "Whether the assigned item is enabled."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.InventoryDate.ToString, False, GetType(Date), , , , , , "The inventory date of the item."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.IsPriced.ToString, False, GetType(Boolean), , , , , , "Whether the item has been priced."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.LastBillingDate.ToString, False, GetType(Date), , , , , , "The date the item was last billed."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.PackageOrder.ToString, False, GetType(Integer), , , , , , "The order of the item in its package."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.Priority.ToString, False, GetType(Integer), , , , , , "The item's priority among the items of its assignment."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.ProratedCost.ToString, False, GetType(Decimal), , , , , , "The prorated recurring cost of the item for its partial first period."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, EquipmentServiceAssignedItem.Fields.End_User_Individual_Name.ToString, False, GetType(System.String), 100, Utilities.DbFieldDefault.NonUserVisible_NoDefault, , , , "The name of the person who uses the item."))
        Return m_DbFields
    End Function


    ''' <summary>
    ''' Lazily fills the cache the first time it is read. Later reads return the same collection
    ''' until m_DbFields is set again.
    ''' </summary>
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Puts a unique constraint on GUID alone. It uses the ClusterEachIndex option and places the
    ''' constraint in the filegroup named Billing. If dsNew lacks this table, oArgs.Table is
    ''' Nothing.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim oArgs As New ADOMod.BuildConstraintArgs
        oArgs.Table = dsNew.Tables(Me.TableName)
        'adjust cluster here
        oArgs.ClusteringOption = ADOMod.ClusterType.ClusterEachIndex
        oArgs.FileGroup = "Billing"
        oArgs.SetFieldsToIndex({Fn(EquipmentServiceAssignedItem.Fields.GUID)})
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(oArgs)
    End Sub

    ''' <summary>
    ''' Only the billed-assignment link passes Cascade for both rules. The work order and work
    ''' package links pass SetNull and then None, and the service item link passes None for both.
    ''' Each helper receives this table's name and the local column name produced by Fn.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Call EquipmentServiceItem.RelateToEquipmentServiceItemGUID(dsNew, Me.TableName, Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), Rule.None, Rule.None)
        Call BilledAssignment.RelateToBilledAssignmentGUID(dsNew, Me.TableName, Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), Rule.Cascade, Rule.Cascade)
        Call WorkOrderMain.RelateToOrderGUID(dsNew, Me.TableName, Fn(EquipmentServiceAssignedItem.Fields.WorkOrderGUID), Rule.SetNull, Rule.None)
        Call WorkPackage.RelateToWorkOrderPackage(dsNew, Me.TableName, Fn(EquipmentServiceAssignedItem.Fields.WorkPackageGUID), Rule.SetNull, Rule.None)
    End Sub

    ''' <summary>
    ''' Adds one single-column non-unique index for each date column and each link column listed
    ''' here. Each index is built from the table as it appears in dsNew.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.Install_Date)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.Delete_Date)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.WorkOrderGUID)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.WorkPackageGuid)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGuid)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGuid)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGuid)})
        ' Creates an index keyed on EquipmentServiceItemGUID that also includes GUID and
        ' Delete_Date. A query filtering by service item and reading only those columns can then
        ' be answered from the index alone.
        Dim oArgs As New ADOMod.BuildIndexArgs
        oArgs.Table = dsNew.Tables(Me.TblName)
        oArgs.SetFieldsToIndex({Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)})
        oArgs.SetAdditionalIncludeFieldsInIndex({Fn(EquipmentServiceAssignedItem.Fields.GUID), Fn(EquipmentServiceAssignedItem.Fields.Delete_Date)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(oArgs)
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)})
    End Sub

    ''' <summary>
    ''' Acts as the default indexer, so schema(Fields.Quantity) returns the DBField named "Quantity"
    ''' from the cached collection. The lookup is by the enum member's name, so it matches only the
    ''' columns added in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the enum member's name as a column name, for example Fields.Quantity gives
    ''' "Quantity". When IncludeTableInName is True, the name is prefixed with TableName and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = Me.TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' Joins the table-qualified column, the operator and the value with no spaces or quoting
    ''' added. For example, SQLJoin(Fields.GUID, "=", "X.GUID") gives TableName &amp;
    ''' ".GUID=X.GUID", so the caller supplies any spacing and quoting in the operator and value.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Lets another table's schema point a column at this table's GUID. It creates a temporary
    ''' instance only to obtain TableName and the GUID column name, and passes the delete and update
    ''' rules through unchanged.
    ''' </summary>
    Friend Shared Sub RelateToEquipmentServiceAssignedItemGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_BilledAssignmentItemGUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim oSchema As New EquipmentServiceAssignedItem
        Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oSchema.TableName, p_BilledAssignmentItemGUIDFieldToRelate, oSchema.Fn(EquipmentServiceAssignedItem.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Always returns True; no instance state affects it.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Always returns the constant "?" regardless of instance state.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "?"
        End Get
    End Property

End Class
End Namespace
