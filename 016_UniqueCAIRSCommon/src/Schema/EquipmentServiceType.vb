' Defines the table of equipment and service types that categorize billable costs and hold default
' inventory, return, zero-cost and charge billing policies. Columns are built once on the first
' read of DBFields, and Fn, SQLJoin and DBFieldItem resolve them by Fields member name. GetChanges
' reports a rename from Billable_Cost_Type_Name to Equipment_Or_Service_Type, plus an item pairing
' Predefined_Equipment_Category with Return_Policy. Other schema classes link to this table
' through the shared GUIDRelationship and RelateToEquipmentServiceType helpers. The policy columns
' get their dropdowns from the enums and from the nested DropdownInventoryPolicy class.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Helpers

Namespace Schema
    Partial Public Class EquipmentServiceType : Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("EquipmentServiceMain")
            Return props
        End Function
        Public Const TblName As String = "Equipment_Service_Type"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' The second item is built with RenamedField, mapping Billable_Cost_Type_Name to
        ''' Equipment_Or_Service_Type; the first uses the plain constructor. Both target names come
        ''' from Fields.ToString, so renaming those enum members changes these entries too.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim NewSchema As New List(Of Utility.ChangeSchemaItem)
            NewSchema.Add(New Utility.ChangeSchemaItem("Predefined_Equipment_Category", Fields.Return_Policy.ToString, #6/25/2010#))
            NewSchema.Add(Utility.ChangeSchemaItem.RenamedField("Billable_Cost_Type_Name", Fields.Equipment_Or_Service_Type.ToString, #4/14/2011#))
            Return NewSchema
        End Function
        ''' <summary>
        ''' Fills m_DbFields and returns it; DBFields calls this only while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
                .Add(New DBField(TableName, Fields.Equipment_Or_Service_Type.ToString, True, GetType(String), 60, , , , , "Provides  the Type of Billable Cost for the Items selected or the Services provided."))
                .Add(New DBField(TableName, Fields.Is_Service_Type.ToString, True, GetType(Boolean), , , , , , "Provides the Type of Service given for Services provided."))
                Dim field As DBField
                ' The policy columns are Byte so they can hold the Byte-based enum values. The
                ' local field is reused for three columns, so each must get its DropdownManager
                ' and be added before field is reassigned.
                field = New DBField(TableName, Fields.Inventory_Policy.ToString, True, GetType(Byte), , , , , , "Determines how inventory quantity and availability is managed.")
                field.DropdownManager = DropdownManagerForInventoryPolicy()
                .Add(field)
                .Add(New DBField(TableName, Fields.Allow_Cost_Adjustment.ToString, True, GetType(Boolean), , , , , , ""))
                ' Return_Policy's choices come from the ReturnPolicy enum in
                ' DTO.Table.EquipmentServiceMain, not from an enum declared in this class.
                field = New DBField(TableName, Fields.Return_Policy.ToString, True, GetType(Byte), , , , , , "")
                field.DropdownManager = DropdownManagerForReturnPolicy()
                .Add(field)
                ' The description text for this column is assigned through FieldDescription after
                ' construction rather than passed to the constructor.
                field = New DBField(TableName, Fields.Default_Zero_Cost_Billing_Policy.ToString, False, GetType(Byte), , , , , )
                field.FieldDescription = "Determines how a charge is treated for billing if it has zero cost for both one-time and recurring."
                field.DropdownManager = DropdownManagerForZeroCostBillingPolicy()
                .Add(field)
                ' The vendor import and system-entered charge billing defaults both draw their
                ' choices from the same ImportedChargeBillingPolicy enum through
                ' EnumDropdownManagerClass.
                .Add(New DBField(TableName, Fields.Default_Vendor_Import_Charge_Billing_Policy.ToString, False, GetType(Byte), , , , , , "Determines how imported charges should be billed.  This setting can be overridden for each equipment and service inventory item.", , New DBField.EnumDropdownManagerClass(Of ImportedChargeBillingPolicy)))
                .Add(New DBField(TableName, Fields.Default_System_Charge_Billing_Policy.ToString, False, GetType(Byte), , , , , , "Determines how charges entered into the system (not from Vendor Import) should be billed.  This setting can be overridden for each equipment and service inventory item.", , New DBField.EnumDropdownManagerClass(Of ImportedChargeBillingPolicy)))
                ' The two default GUID columns carry relationships to TypeOfService and
                ' EquipmentReportCategory. Their matching foreign keys and non-unique indexes are
                ' added in CreateForeignKeyConstraints and CreateIndexes.
                .Add(New DBField(TableName, Fields.DefaultTypeOfServiceGUID.ToString, False, GetType(Guid), , , TypeOfService.GUIDRelationship, , , "Relates to the default type of service for this equipment/service type.  If no type of service is specified for the individual equipment/service record, then this value will be used."))
                .Add(New DBField(TableName, Fields.DefaultReportCategoryGUID.ToString, False, GetType(Guid), , , EquipmentReportCategory.GUIDRelationship, , , "Reference to a report category, which allows for separation of totals and quantities in certain aggregate reports.  A value entered for a specific equipment or service item overrides the Report Category in the related Equipment or Service Type."))

                .Add(New DBField(TableName, Fields.Value2.ToString, False, GetType(String), 50, , , , , "The second value of the type."))
                .Add(New DBField(TableName, Fields.ReportingUCMName.ToString, False, GetType(String), 100, , , , , "The UCM name used in reports."))
                .Add(New DBField(TableName, Fields.Obsolete.ToString, False, GetType(Boolean), , , , , , "Marks a type that is no longer used."))
            End With

            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Besides GUID, the type name is unique, so no two types share an
            ' Equipment_Or_Service_Type; GUIDRelationship displays this name for a GUID. dsNew
            ' must already hold this table.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Equipment_Or_Service_Type))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules are Rule.None, so changes to a type of service or report category take no
            ' action on rows here. This differs from the cascading links of the association
            ' tables.
            TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.DefaultTypeOfServiceGUID), Rule.None, Rule.None)
            EquipmentReportCategory.RelateToGUID(dsNew, TableName, Fn(Fields.DefaultReportCategoryGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The indexes on the two default GUID columns are non-unique, since many types may
            ' share the same default.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DefaultTypeOfServiceGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DefaultReportCategoryGUID))
        End Sub
        Public Enum Fields
            GUID

            Equipment_Or_Service_Type
            Is_Service_Type
            Inventory_Policy
            Allow_Cost_Adjustment
            Return_Policy
            Default_Zero_Cost_Billing_Policy
            Default_Vendor_Import_Charge_Billing_Policy
            Default_System_Charge_Billing_Policy

            DefaultTypeOfServiceGUID
            DefaultReportCategoryGUID
            Value2
            ReportingUCMName
            Obsolete
        End Enum

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Example: SQLJoin(Fields.GUID, "=", "X.TypeGUID") yields "Equipment_Service_Type." plus
        ''' the GUID PermName plus "=X.TypeGUID". No spaces are added around Operator.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Builds a relationship keyed on GUID that displays Equipment_Or_Service_Type, using a
        ''' fresh instance as the schema object. A Nothing or empty customFieldName leaves
        ''' CustomTranslatedFieldName unset.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "") As DBField.SchemaRelationship
            Dim temp As New EquipmentServiceType
            Dim rel As New DBField.SchemaRelationship(temp, Fields.GUID.ToString, Fields.Equipment_Or_Service_Type.ToString)
            If Not String.IsNullOrEmpty(customFieldName) Then rel.CustomTranslatedFieldName = customFieldName
            Return rel
        End Function

        ''' <summary>
        ''' Creates a foreign key from the caller's column to this table's GUID, using the delete
        ''' and update rules the caller supplies (None when left out).
        ''' </summary>
        Friend Shared Sub RelateToEquipmentServiceType(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_BillableCostTypeFieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            ' A new instance supplies TableName and Fn, which are instance members. Both the
            ' caller's table and this one must already be in p_dsNew.
            Dim temp As New EquipmentServiceType
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, temp.TableName, p_BillableCostTypeFieldToRelate, temp.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Allows the selection of Billable Cost Types for both Equipment and Services to define how to categorize these costs in your System."
            End Get
        End Property

        ''' <summary>
        ''' How the quantity of a type's items is managed, stored in InventoryPolicy; the values of Unique.DTO.Table.EquipmentServiceType.InventoryPolicy.
        ''' </summary>
        Public Enum InventoryPolicy As Byte
            ''' <summary>
            ''' Values are stored in the Byte Inventory_Policy column, so existing numbers must not
            ''' change. Restrict_by_Total_Quantity is 1 and Manage_Total_Quantity is 2, even though
            ''' the dropdown lists Manage first.
            ''' </summary>
            Do_Not_Track_Quantity = 0
            Restrict_by_Total_Quantity = 1
            Manage_Total_Quantity = 2
            [Shared] = 3
            ''' <summary>No policy chosen yet (a new assigned item starts with it; the next free value).</summary>
            Empty = 4
            ''' <summary>Each item tracked on its own, offered only while available (018 VendorMediaImportTemplateColumns' item dropdown; the next free value).</summary>
            ManageEachItem = 5
        End Enum

        ''' <summary>
        ''' How an item of zero cost is billed; the values of Unique.DTO.Table.EquipmentServiceType.ZeroCostBillingPolicy.
        ''' </summary>
        Public Enum ZeroCostBillingPolicy As Byte
            ''' <summary>
            ''' Stored in the Byte Default_Zero_Cost_Billing_Policy column, whose dropdown is built
            ''' from this enum's type.
            ''' </summary>
            Do_Not_Bill = 0
            Bill_as_One_Time_Charge = 1
            Bill_as_Recurring_Charge = 2
        End Enum

        Public Shared Function DropdownManagerForReturnPolicy() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.EquipmentServiceMain.ReturnPolicy))
        End Function
        ''' <summary>
        ''' Unlike the other two helpers, this returns the custom subclass below, whose rows come
        ''' from its CustomDropdown.
        ''' </summary>
        Public Shared Function DropdownManagerForInventoryPolicy() As DBField.DropdownManagerClass
            Return New DropdownInventoryPolicy
        End Function
        Public Shared Function DropdownManagerForZeroCostBillingPolicy() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(ZeroCostBillingPolicy))
        End Function

        ''' <summary>
        ''' Dropdown for Inventory_Policy that shows a written explanation next to each name. It
        ''' offers only three of the six InventoryPolicy values; Shared, Empty and ManageEachItem
        ''' are never added.
        ''' </summary>
        Private Class DropdownInventoryPolicy : Inherits DBField.DropdownManagerClass
            Public Sub New()
                MyBase.New(GetType(InventoryPolicy))
                m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
                Dim DropHelper As New DropdownHelper
                ' The table is named from the requesting column through
                ' Display.Properties.DropDownTableName and keyed by Byte to match the stored
                ' value. ValueKEY and DataVALUE are looked up by name, so the table that
                ' GetDataTableFromSchema builds must contain both columns.
                Dim DropTable As New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown), GetType(Byte))

                Dim dropdownTbl As DataTable
                dropdownTbl = Utility.GetDataTableFromSchema(DropTable, False, False)

                Dim ValueKEY As DataColumn = dropdownTbl.Columns("ValueKEY")
                Dim DataVALUE As DataColumn = dropdownTbl.Columns("DataVALUE")
                ' Rows are added in this order: Do_Not_Track_Quantity (0), Manage_Total_Quantity
                ' (2), Restrict_by_Total_Quantity (1).
                AddNewRow(InventoryPolicy.Do_Not_Track_Quantity, dropdownTbl, ValueKEY, DataVALUE, "You don't want the system to manage how many items you have.")
                AddNewRow(InventoryPolicy.Manage_Total_Quantity, dropdownTbl, ValueKEY, DataVALUE, "Keep track of how many items are left.  Notify the user when there are no items available and when the available quantity is below the low safety stock level.")
                AddNewRow(InventoryPolicy.Restrict_by_Total_Quantity, dropdownTbl, ValueKEY, DataVALUE, "Don't allow items to be assigned when there are no items left in inventory.  Notify the user when the available quantity is below the low safety stock level.")
                Return dropdownTbl
            End Function
            Private Sub AddNewRow(ByVal enumValue As InventoryPolicy, ByVal dtDrop As DataTable, ByVal dcValueKey As DataColumn, ByVal dcDataValue As DataColumn, ByVal description As String)
                Dim dr As System.Data.DataRow
                dr = dtDrop.NewRow()
                ' Example: Manage_Total_Quantity stores key 2 and shows "Manage Total Quantity -
                ' Keep track of how many items are left. ...". The underscores in the enum name
                ' become spaces.
                dr(dcValueKey) = CByte(enumValue)
                dr(dcDataValue) = Replace(enumValue.ToString, "_", " ") & " - " & description
                dtDrop.Rows.Add(dr)
            End Sub
        End Class
    End Class
End Namespace
