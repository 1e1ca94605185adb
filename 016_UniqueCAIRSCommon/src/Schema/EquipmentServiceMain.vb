' Defines the equipment and service catalog table: its column list, unique constraints, foreign
' keys, non-unique indexes and a log of schema changes, exposed through the three schema
' interfaces it implements. Columns are built once, lazily, through DBFields, and are then looked
' up by Fields enum name through DBFieldItem and Fn. The constraint, index and SQL helpers all
' resolve column names through Fn, so they rely on that lazy field list. Shared helpers create a
' throwaway instance so other tables can relate to this table's GUID. A private dropdown manager
' limits the type choices according to whether the row being edited is a service.
Imports Unique.Utilities.ADOMod.DBBuilder
Imports Unique.Utilities.ADOMod
Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.Remedy.ARS40
Imports Unique.Utilities.Settings
Imports Unique.Utilities.Collections
Imports Unique.Utilities.Search
Imports Unique.Utilities.frmUserReport
Imports Unique.Utilities.modCode
Imports Unique.Utilities.frmDataMaint
Imports System.Collections.Generic

Namespace Schema
Partial Public Class EquipmentServiceMain
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Builds a new properties object on each call, whose ActionClass list holds only this table's
    ''' name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim gg As New Meta.DBSchema.MetaSchemaProperties()
        gg.ActionClass.Add(TblName)
        Return gg
    End Function

    ''' <summary>
    ''' Lists the schema changes, each with a date literal: two added columns and two renames that
    ''' map an old column name to the current enum-based name. The renames use Fields.X.ToString, so
    ''' the new name always follows the enum member.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim schlst As New List(Of Utility.ChangeSchemaItem)
        schlst.Add(New Utility.ChangeSchemaItem("Type_Of_Service", #6/3/2009#))
        schlst.Add(New Utility.ChangeSchemaItem("Is_Reimbursable", #8/3/2010#))
        schlst.Add(Utility.ChangeSchemaItem.RenamedField("Equipment_Name", Fields.Equipment_or_Service_Name.ToString, #11/2/2021#))
        schlst.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostTypeGUID", Fields.EquipmentServiceTypeGUID.ToString, #11/4/2021#))
        Return schlst
    End Function


	''' <summary>
	''' Exposes TblName under the interface's TableOrViewName. Every DBField, constraint and index
	''' below is tied to this name.
	''' </summary>
	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
            Return TblName
		End Get
	End Property

    ''' <summary>
    ''' Length of Vendor_Equipment_Name; the imported charge tables hold the same 200 characters, so
    ''' an imported vendor equipment name always fits.
    ''' </summary>
    Public Const FieldLengthVendorEquipmentName As Integer = 200
    ''' <summary>
    ''' Cache for the column list. It stays Nothing until DBFields is first read.
    ''' </summary>
    Dim m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Builds a new collection on each call and overwrites m_DbFields, so a second call replaces
    ''' the cached collection. Reach it through DBFields. Each column name is a Fields member's
    ''' ToString, so renaming an enum member renames the column. GetChanges records such renames.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection

        ' The condition is always True, so the block always runs and only groups the Add calls.
        If True Then
            ' GUID, Equipment_or_Service_Name and EquipmentServiceTypeGUID are the only columns
            ' passed True as the third argument. They are also the columns in the unique
            ' constraints built in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.Equipment_or_Service_Name.ToString, True, GetType(String), 60, DbFieldDefault.GeneralDefault, , , , "Provides the Equipment Name for the Item selected."))

            ' Held in a variable so its DropdownManager can be replaced after construction. Its
            ' relationship points at the EquipmentServiceType GUID.
            Dim tmpEquipmentServiceTypeGUIDField = (New DBField(TableName, Fields.EquipmentServiceTypeGUID.ToString, True, GetType(Guid), , DbFieldDefault.GeneralDefault, EquipmentServiceType.GUIDRelationship, , , "Provides  the Type of Billable Cost for the Items selected or the Services provided.", False))
            ' Swaps in the custom manager, which filters the types by the Is_Service_Type value in
            ' the model state.
            tmpEquipmentServiceTypeGUIDField.DropdownManager = New BillCostTypeDropDownManger()
            m_DbFields.Add(tmpEquipmentServiceTypeGUIDField)

            m_DbFields.Add(New DBField(TableName, Fields.One_Time_Cost.ToString, False, GetType(Decimal), , DbFieldDefault.GeneralDefault, , , , "Provides the One Time Cost for each equipment or service."))

            m_DbFields.Add(New DBField(TableName, Fields.Recurring_Cost.ToString, False, GetType(Decimal), , DbFieldDefault.GeneralDefault, , , , "Provides the Recurring Cost for each equipment or service."))

            ' Stored as a Byte. It reuses the dropdown that EquipmentServiceType exposes for the
            ' same policy, so both tables offer the same choices.
            Dim zeroCostPolField = (New DBField(TableName, Fields.Zero_Cost_Billing_Policy.ToString, False, GetType(Byte), , DbFieldDefault.GeneralDefault))
            zeroCostPolField.FieldDescription = "Determines how a charge is treated for billing if it has zero cost for both one-time and recurring."
            zeroCostPolField.DropdownManager = EquipmentServiceType.DropdownManagerForZeroCostBillingPolicy
            m_DbFields.Add(zeroCostPolField)

            ' The Byte value is picked from the ImportedChargeBillingPolicy enum through a generic
            ' enum dropdown.
            m_DbFields.Add(New DBField(TableName, Fields.Vendor_Import_Charge_Billing_Policy.ToString, False, GetType(Byte), _
                                       , DbFieldDefault.GeneralDefault, , , , "Determines how imported charges should be billed.  This setting can be overridden for each equipment and service inventory item.", _
                                       False, New DBField.EnumDropdownManagerClass(Of EquipmentServiceType.ImportedChargeBillingPolicy)))

            ' Uses the same ImportedChargeBillingPolicy enum as the vendor-import policy, so both
            ' policies share one set of values.
            m_DbFields.Add(New DBField(TableName, Fields.System_Charge_Billing_Policy.ToString, False, GetType(Byte), _
                                       , DbFieldDefault.GeneralDefault, , , , "Determines how charges entered into the system (not from Vendor Import) should be billed.  This setting can be overridden for each equipment and service inventory item.", _
                                       False, New DBField.EnumDropdownManagerClass(Of EquipmentServiceType.ImportedChargeBillingPolicy)))

            m_DbFields.Add(New DBField(TableName, Fields.Part_Number.ToString, False, GetType(String), 20, DbFieldDefault.GeneralDefault, , , , "Provides the Part Number for each equipment or service."))

            m_DbFields.Add(New DBField(TableName, Fields.Part_Name.ToString, False, GetType(String), 50, DbFieldDefault.GeneralDefault, , , , "Provides the Part Name for each equipment or service."))

            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 300, DbFieldDefault.GeneralDefault, , , , "Provides the Description for each equipment or service."))

            m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(Guid), , DbFieldDefault.GeneralDefault, Vendor.GUIDRelationship, , , "Identifies the Vendor for the Item selected."))

            ' Its length comes from the shared constant. VendorGUID together with this column
            ' forms a unique pair in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Vendor_Equipment_Name.ToString, False, GetType(String), FieldLengthVendorEquipmentName, DbFieldDefault.GeneralDefault, , , , "The name that the vendor uses to identify this equipment.  Useful for one-time charge imports."))

            m_DbFields.Add(New DBField(TableName, Fields.ServiceProviderGUID.ToString, False, GetType(Guid), , DbFieldDefault.GeneralDefault, ServiceProvider.GUIDRelationship, , , "Identifies the Service Provider for the Services selected."))

            ' The only relationship column here passed an empty description.
            m_DbFields.Add(New DBField(TableName, Fields.ManufacturerGUID.ToString, False, GetType(Guid), , DbFieldDefault.GeneralDefault, Manufacturer.GUIDRelationship, , , ""))

            m_DbFields.Add(New DBField(TableName, Fields.Abbreviation.ToString, False, GetType(String), 20, DbFieldDefault.GeneralDefault, , , , "Provides the Abbreviation for the Item selected."))

            ' added Safety Stock Level fields
            m_DbFields.Add(New DBField(TableName, Fields.Medium_Safety_Stock_Level.ToString, False, GetType(Decimal), , DbFieldDefault.GeneralDefault, , , , "If the total available items is below this level, show in a report."))

            ' Low and medium levels are independent Decimals. Nothing in this schema requires low
            ' to be below medium.
            m_DbFields.Add(New DBField(TableName, Fields.Low_Safety_Stock_Level.ToString, False, GetType(Decimal), , DbFieldDefault.GeneralDefault, , , , "If the total available items is below this level, show in a report and when assigning inventory."))
            ' - end

            m_DbFields.Add(New DBField(TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(Guid), , DbFieldDefault.GeneralDefault, TypeOfService.GUIDRelationship(), , , "Provides a reference to the Type of Service given for services provided."))

            m_DbFields.Add(New DBField(TableName, Fields.ReportCategoryGUID.ToString, False, GetType(Guid), , DbFieldDefault.GeneralDefault, EquipmentReportCategory.GUIDRelationship, , , "Reference to a report category, which allows for separation of totals and quantities in certain aggregate reports.  A value entered for a specific equipment or service item overrides the Report Category in the related Equipment or Service Type."))

            m_DbFields.Add(New DBField(TableName, Fields.Category.ToString, False, GetType(String), 30, DbFieldDefault.GeneralDefault, , , , "Provides the Category for the Item selected or the Services provided."))

            ' No length is passed, unlike the other String columns.
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , DbFieldDefault.GeneralDefault, , , , "Allows the User to input Notes regarding Billable Costs."))

            ' Five generic String columns follow, each with length 100.
            m_DbFields.Add(New DBField(TableName, Fields.ES_Misc_1.ToString(), False, GetType(String), 100, DbFieldDefault.GeneralDefault, , , , "Misc field 1"))
            m_DbFields.Add(New DBField(TableName, Fields.ES_Misc_2.ToString(), False, GetType(String), 100, DbFieldDefault.GeneralDefault, , , , "Misc field 2"))
            m_DbFields.Add(New DBField(TableName, Fields.ES_Misc_3.ToString(), False, GetType(String), 100, DbFieldDefault.GeneralDefault, , , , "Misc field 3"))
            m_DbFields.Add(New DBField(TableName, Fields.ES_Misc_4.ToString(), False, GetType(String), 100, DbFieldDefault.GeneralDefault, , , , "Misc field 4"))
            m_DbFields.Add(New DBField(TableName, Fields.ES_Misc_5.ToString(), False, GetType(String), 100, DbFieldDefault.GeneralDefault, , , , "Misc field 5"))

        End If

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the list on first read only. Later reads reuse it, so repeated property access never
    ''' rebuilds the columns.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            'the problem I am having is that at design time, "distinct" calls to New InfraClientsVendor or other classes that implement this interface generate multiple calls to New.New calls GetFields, which adds multiple versions of the control arrays.Since GetFields is not a Multi-Use Only sub, there's no check to prevent rewriting the control arrays.I am not sure why there's a check.Perhaps it would be better to create a "GetFields" accessor that is protected against re-fielding. The DBFields accessor is part of the generic interface.My suggestion is to 1)turn off the "check" on GetFields, then 2) replace all references to GetFields with a call to a "check" in the DBFields accessor like this...
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            ' Returns the same collection instance on every call after the first.
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Adds three unique constraints to the table named TableName, which must already be in dsNew.
    ''' The constraints are GUID alone, the vendor pair, and the type GUID with the name. For
    ''' example, the name "Router" may appear under two different types but not twice under one
    ''' type.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim strFieldNames() As String = {Fn(Fields.GUID, False)}
        CreateUNIQUEConstraint(dsNew.Tables(TableName), strFieldNames)
        ' Rejects two rows with the same VendorGUID and Vendor_Equipment_Name. Unlike the other
        ' two constraints, this call passes an extra False.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.VendorGUID, False), Fn(Fields.Vendor_Equipment_Name, False)}, False)

        ' -------------
        'changed the constraint to be the Equipment Name and the Type of Service GUID.
        ReDim strFieldNames(1)
        ' ReDim without Preserve drops the GUID entry. The array now has two empty slots, filled
        ' here.
        strFieldNames(0) = Fn(Fields.EquipmentServiceTypeGUID, False)
        strFieldNames(1) = Fn(Fields.Equipment_or_Service_Name, False)
        CreateUNIQUEConstraint(dsNew.Tables(TableName), strFieldNames)
        ' -------------
    End Sub

    ''' <summary>
    ''' Creates six relations, each through the parent table's shared helper, which gets this
    ''' table's name and the column. Every parent table must already be in dsNew.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Vendor.RelateToVendorGUID(dsNew, TableName, Fn(Fields.VendorGUID, False))
        ServiceProvider.RelateToServiceProviderGUID(dsNew, TableName, Fn(Fields.ServiceProviderGUID, False))
        Manufacturer.RelateToManufacturerGUID(dsNew, TableName, Fn(Fields.ManufacturerGUID, False))
        EquipmentServiceType.RelateToEquipmentServiceType(dsNew, TableName, Fn(Fields.EquipmentServiceTypeGUID, False))
        TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID, False))
        EquipmentReportCategory.RelateToGUID(dsNew, TableName, Fn(Fields.ReportCategoryGUID, False))
    End Sub

    ''' <summary>
    ''' Adds a single-column non-unique index on each search column (type GUID, name, part name,
    ''' part number, abbreviation) and on each foreign key column.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.EquipmentServiceTypeGUID, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Equipment_or_Service_Name, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Part_Name, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Part_Number, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Abbreviation, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.VendorGUID, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ServiceProviderGUID, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ManufacturerGUID, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TypeOfServiceGUID, False)})
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ReportCategoryGUID, False)})
    End Sub

    ''' <summary>
    ''' Default property, so an instance can be indexed as x(Fields.GUID). It looks up by the
    ''' member's name string, and only the members from Equipment_or_Service_Name through ES_Misc_5
    ''' have a column added in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, optionally prefixed with the table name. For example,
    ''' Fn(Fields.VendorGUID, True) gives "&lt;TableName&gt;.&lt;PermName of VendorGUID&gt;". Every
    ''' constraint and index here calls it with False.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strReturn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strReturn = TableName & "." & strReturn
            Return strReturn
        End Get
    End Property

    ''' <summary>
    ''' Produces "&lt;table&gt;.&lt;column&gt;" followed by Operator and Value exactly as passed, so Value must
    ''' already be a valid SQL expression or quoted literal.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Joins the parts with no spaces added. For example, SQLJoin(Fields.Part_Number, " = ",
        ' "'A1'") gives "<TableName>.<PermName> = 'A1'", so the operator must carry its own
        ' spacing.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Lets another table add a foreign key from its column to this table's GUID. The temporary
    ''' instance only supplies the table and column names. Delete and update rules default to
    ''' Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToBillableCost(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_BillableCostFieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        ' Creating this instance does not build the field list; Fn below builds it through
        ' DBFields.
        Dim tdf As New EquipmentServiceMain
        CreateForeignKey(p_dsNew, p_TableToRelate, tdf.TableName, p_BillableCostFieldToRelate, tdf.Fn(EquipmentServiceMain.Fields.GUID, False), DeleteRule, , UpdateRule)
    End Sub

    ''' <summary>
    ''' Describes a relationship keyed on GUID, with Equipment_or_Service_Name as the only column in
    ''' the string list. Other tables use it in their DBField definitions, just as this file uses
    ''' EquipmentServiceType.GUIDRelationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim tdf As New EquipmentServiceMain
        Return New DBField.SchemaRelationship(tdf, Fields.GUID.ToString, New String() {Fields.Equipment_or_Service_Name.ToString})
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Always True.
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            ' Fixed text returned for this table, independent of any row.
            Return "Identifies the Vendor, Service Provider, or Manufacturer. Provides Equipment Name or Type of Service, Part Name and Part Number, Abbreviation for item (if any), and Category of Item or Service. Also provides One Time Cost and/or Recurrung Cost and the Billable Cost of Items or Services Provided."
        End Get
    End Property


    ''' <summary>
    ''' Returns the dropdown manager for the Billable Cost Type field.
    ''' Bug 2488 - This was made a Shared Function in order to keep EquipmentServiceType.vb code more in synch with this code.
    ''' </summary>
    Public Shared Function DropdownManagerForBillCostType() As DBField.DropdownManagerClass
        ' Returns a new manager on each call, the same type that GetFields assigns to the type
        ' GUID column.
        Return New BillCostTypeDropDownManger
    End Function

    ''' <summary>
    ''' Custom dropdown for the type GUID column. It returns only the types whose Is_Service_Type
    ''' matches the row being edited.
    ''' </summary>
    Private Class BillCostTypeDropDownManger
        Inherits DBField.DropdownManagerClass
        Public Sub New()
            MyBase.New()
            ' Sets the inherited flag that marks this manager as having a custom dropdown.
            m_hasCustomDropdown = True
        End Sub
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            ' CBool of a missing hashtable entry (Nothing) gives False. If the model state has no
            ' Is_Service_Type, only types with Is_Service_Type False are listed.
            Dim blnIsServiceType As Boolean = CBool(dropArgs.ModelState.HashTable("Is_Service_Type"))

            '---Get dropdown data.
            Dim equTypeTbl As New EquipmentServiceType
            ' A new EquipmentServiceType instance is created only to resolve its table and column
            ' names.
            Dim tblName As String = equTypeTbl.TableName
            Dim GUIDfntypes As String = equTypeTbl.Fn(EquipmentServiceType.Fields.GUID, False)
            Dim nameFntypes As String = equTypeTbl.Fn(EquipmentServiceType.Fields.Equipment_Or_Service_Type, False)
            Dim servicetypeFntype As String = equTypeTbl.Fn(EquipmentServiceType.Fields.Is_Service_Type, False)

            ' AND group with a single condition: Is_Service_Type equals the flag, passed as a
            ' Boolean parameter.
            Dim srchgrp As New Group(SearchOperator.[AND])
            srchgrp.AddItemToSearch(New Item(servicetypeFntype, "=", blnIsServiceType, DbType.Boolean, ""))
            ' Column names are bracketed but the table name is not.
            Dim selectClause As String = String.Format("SELECT [{0}], [{1}] FROM {2}", GUIDfntypes, nameFntypes, tblName)
            Dim orderByClause As String = " ORDER BY " & equTypeTbl.Fn(EquipmentServiceType.Fields.Equipment_Or_Service_Type, False)
            Dim fillTableArgs = New DBField.DropdownManagerClass.FillTableArgs() With {.SearchGroup = srchgrp, .SelectFromClause = selectClause, .OrderByClause = orderByClause}
            ' The query itself runs in the delegate supplied by dropArgs. It gets the select
            ' clause, the search group as the filter, and ordering by type name.
            Dim typesDt As DataTable = dropArgs.FillTablePointer.Invoke(fillTableArgs)

            ' Renames the GUID and name columns to the ValueKEY and DataVALUE names returned to
            ' the caller. The column lookups use the same Fn names as the select clause, so
            ' changing one without the other breaks the rename.
            typesDt.Columns(GUIDfntypes).ColumnName = "ValueKEY"
            typesDt.Columns(nameFntypes).ColumnName = "DataVALUE"
            Return typesDt
        End Function
    End Class

    ''' <summary>
    ''' Member names double as column names through ToString. Their order here is independent of the
    ''' order GetFields adds columns. Members from UNIT_OF_MEASURE onward get no column in
    ''' GetFields. Renaming a member renames its column, which is why GetChanges records renames.
    ''' </summary>
    Public Enum Fields
        Equipment_or_Service_Name
        EquipmentServiceTypeGUID
        GUID
        One_Time_Cost
        Recurring_Cost
        Zero_Cost_Billing_Policy
        Vendor_Import_Charge_Billing_Policy
        System_Charge_Billing_Policy
        Part_Number
        Part_Name
        Description
        VendorGUID
        Vendor_Equipment_Name
        ServiceProviderGUID
        ManufacturerGUID
        Abbreviation
        Medium_Safety_Stock_Level
        Low_Safety_Stock_Level
        TypeOfServiceGUID
        ReportCategoryGUID
        Category
        Notes
        ES_Misc_1
        ES_Misc_2
        ES_Misc_3
        ES_Misc_4
        ES_Misc_5
        UNIT_OF_MEASURE
        EquipmentorServiceName
        VendorEquipmentName
        Subcost_Name
        Is_Tax
        Tax_Calculation_Type
        EquipmentGUID
        BillableDescription
        BillableID
        EquipmentServiceTypeName
        Name
    End Enum
End Class
End Namespace
