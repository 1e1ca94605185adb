' Defines the billing snapshot table that holds one row per one-time equipment or service charge:
' its column list, rename and deletion history, unique constraints, foreign key and index.
' GetFields builds the column definitions lazily when DBFields is first read. Every name accessor
' goes through DBFieldItem and Fn, so all field names come from that one collection. Most snapshot
' columns copy their data type and length from the live schema classes they mirror (equipment,
' site, work order, building, organization, vendor and others), so the billed copy can hold the
' source values. The Fn* properties and relate methods expose these names to shared billing code
' through the interfaces, while CreateTableConstraints, CreateForeignKeyConstraints and
' CreateIndexes add this table's keys to a DataSet that already contains it.
Option Strict On
Imports System.ComponentModel
Imports System.Data
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Imports Unique.Utilities.Utility
Imports Unique.Utilities.AssemblyMaintenance
Imports Unique.Utilities.Expressions
Imports Unique.Cairs.APIBase
Namespace Schema

Partial Public Class EquipmentServiceBilledOneTime
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition, IBilledAssignmentItemEquipmentBase, IClsChangedSchema

    ''' <summary>
    ''' Builds a fresh MetaSchemaProperties on every call, so changes made to the returned object by
    ''' a caller do not carry over to the next call.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim rValue As DBSchema.MetaSchemaProperties = New DBSchema.MetaSchemaProperties()
        ' The two action class names are added as plain strings, so they must match exactly the
        ' names the consumer of these properties looks for.
        rValue.ActionClass.Add("BillingAccount")
        rValue.ActionClass.Add("BilledAssignmentAccount")

        'Add any fields that aren't part of the primary key but need to be imported with
        'this table.
        rValue.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.EquipmentServiceAssignedItemGUID))

        ' The sync list holds EquipmentServiceAssignedItemGUID by its permanent name, obtained
        ' through Fn, so reading it triggers the lazy build of DBFields.
        Return rValue
    End Function

    ''' <summary>
    ''' Returns the column rename and deletion history used to bring an older table up to the
    ''' current layout. New names come from Fields members via ToString, so renaming an enum member
    ''' also changes the column these entries point to.
    ''' </summary>
    Public Function GetChanges() As Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim retVal As Generic.List(Of Utility.ChangeSchemaItem) = New Generic.List(Of Utility.ChangeSchemaItem)
        retVal.Add(Utility.ChangeSchemaItem.DeletedField("Equipment_Or_Service_Notes", #10/27/2011#))
        retVal.Add(Utility.ChangeSchemaItem.RenamedField("Order_or_Ticket_Number", Fields.Order_or_Trouble_Number.ToString, #10/27/2011#))
        ' Two older names, Name_or_Number here and Item_Name_or_Number below, both map to the same
        ' current column Item_Number_or_Name. Each entry is stamped separately.
        retVal.Add(Utility.ChangeSchemaItem.RenamedField("Name_or_Number", Fields.Item_Number_or_Name.ToString, #10/27/2011#))
        retVal.Add(Utility.ChangeSchemaItem.RenamedField("Item_Name_or_Number", Fields.Item_Number_or_Name.ToString, #4/18/2012#))
        ' The former Assignment_Type column becomes Item_Type, which GetFields types and fills
        ' with dropdown choices copied from BilledAssignment.
        retVal.Add(Utility.ChangeSchemaItem.RenamedField("Assignment_Type", Fields.Item_Type.ToString, #10/27/2011#))
        retVal.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", #12/13/2011#))

        ' Renames the former assignment item key to EquipmentServiceAssignedItemGUID.
        ' GetMetaProperties marks this column as needed by sync, and CreateTableConstraints makes
        ' it unique.
        retVal.Add(Utility.ChangeSchemaItem.RenamedField("BilledAssignmentItemGUID", Fields.EquipmentServiceAssignedItemGUID.ToString, #11/4/2021#))

        Return retVal
    End Function

    ''' <summary>
    ''' Generic charge code asking for a charge column receives One_Time_Charge here. DBFieldItem
    ''' reads DBFields, so the first call to any accessor like this one runs GetFields.
    ''' </summary>
    Public ReadOnly Property DbFieldCharge() As DBField Implements IBilledAssignmentItemChargeBase.DbFieldCharge
        Get
            Return DBFieldItem(Fields.One_Time_Charge)
        End Get
    End Property

    Public ReadOnly Property DbFieldGuid() As DBField Implements IBilledAssignmentItemChargeBase.DbFieldGuid
        Get
            Return DBFieldItem(Fields.GUID)
        End Get
    End Property

    ''' <summary>
    ''' The charge-base name accessors take no table-prefix option, so they always return the bare
    ''' permanent name.
    ''' </summary>
    Public ReadOnly Property FnGuid() As String Implements IBilledAssignmentItemChargeBase.FnGuid
        Get
            Return Fn(Fields.GUID)
        End Get
    End Property

    ''' <summary>
    ''' FnChargeAmount and DbFieldCharge both resolve to One_Time_Charge, one as a name and one as
    ''' the field object, so they always describe the same column.
    ''' </summary>
    Public ReadOnly Property FnChargeAmount() As String Implements IBilledAssignmentItemChargeBase.FnChargeAmount
        Get
            Return Fn(Fields.One_Time_Charge)
        End Get
    End Property

    ''' <summary>
    ''' The equipment-interface names accept includeTableInName. Passing True yields TableName, a
    ''' dot, then the permanent name, for queries that join this table with others.
    ''' </summary>
    Public ReadOnly Property FnMissionFundedChargeAmount(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnMissionFundedChargeAmount
        Get
            Return Fn(Fields.Mission_Funded_One_Time_Charge, includeTableInName)
        End Get
    End Property
    ''' <summary>
    ''' For this table the billed assignment item key is EquipmentServiceAssignedItemGUID, which is
    ''' unique per row, so generic code that looks up by item GUID finds at most one one-time row.
    ''' </summary>
    Public ReadOnly Property FnBilledAssignmentItemGUID() As String Implements IBilledAssignmentItemChargeBase.FnBilledAssignmentItemGUID
        Get
            Return Fn(Fields.EquipmentServiceAssignedItemGUID)
        End Get
    End Property
    ''' <summary>
    ''' BilledHistoryGUID is the column CreateForeignKeyConstraints relates to BilledHistory and
    ''' CreateIndexes indexes.
    ''' </summary>
    Public ReadOnly Property FnBilledHistoryGUID() As String Implements IBilledAssignmentItemChargeBase.FnBilledHistoryGUID
        Get
            Return Fn(Fields.BilledHistoryGUID)
        End Get
    End Property


    ''' <summary>
    ''' OrganizationGUID is a plain Guid column declared directly in GetFields, not copied from an
    ''' organization schema class.
    ''' </summary>
    Public ReadOnly Property DbFieldOrgGuid() As DBField Implements IBilledAssignmentItemChargeBase.DbFieldOrgGuid
        Get
            Return DBFieldItem(Fields.OrganizationGUID)
        End Get
    End Property

    Public ReadOnly Property FnOrgGUID() As String Implements IBilledAssignmentItemChargeBase.FnOrgGUID
        Get
            Return Fn(Fields.OrganizationGUID)
        End Get
    End Property
    ''' <summary>
    ''' Instance entry point that forwards to the shared RelateToGUID. Callers holding an instance
    ''' can create a foreign key from another table to this table's GUID.
    ''' </summary>
    Friend Sub RelateToChargeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
           ByVal p_GUIDFieldToRelate As String, _
           ByVal DeleteRule As Rule, _
           ByVal UpdateRule As Rule)
        RelateToGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
    End Sub
    ''' <summary>
    ''' Private interface implementation that routes RelateToGUID calls through RelateToChargeGUID,
    ''' so interface calls and Friend calls reach the same shared method.
    ''' </summary>
    Private Sub IBilledAssignmentItemChargeBase_RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
        ByVal p_GUIDFieldToRelate As String, _
        ByVal DeleteRule As Rule, _
        ByVal UpdateRule As Rule) Implements IBilledAssignmentItemChargeBase.RelateToGUID
        Me.RelateToChargeGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
    End Sub

    ''' <summary>
    ''' Each equipment-interface name below maps one interface member to one snapshot column through
    ''' Fn and passes includeTableInName through unchanged.
    ''' </summary>
    Public ReadOnly Property FnEquipmentName(Optional ByVal includeTableInName As Boolean = False) As String _
         Implements IBilledAssignmentItemEquipmentBase.FnEquipmentName
        Get
            ' Assigning to the property name sets the getter's return value, which has the same
            ' effect as Return.
            FnEquipmentName = Fn(Fields.Equipment_or_Service_Name, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnEquipmentDescription(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnEquipmentDescription
        Get
            ' The description column is copied from EquipmentServiceMain.Description at its exact
            ' source length, with no minimum applied.
            FnEquipmentDescription = Fn(Fields.Equipment_or_Service_Description, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnBuildingName(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnBuildingName
        Get
            FnBuildingName = Fn(Fields.Building_Name, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnEquipmentServiceType(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnEquipmentServiceType
        Get
            ' Equipment_or_Service_Type and Is_Service_Type are both copied from
            ' EquipmentServiceType, so they share that class's column definitions.
            FnEquipmentServiceType = Fn(Fields.Equipment_or_Service_Type, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnInstallDate(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnInstallDate
        Get
            ' Install_Date takes its type from EquipmentServiceAssignedItem, the same source used
            ' for Quantity and Location.
            FnInstallDate = Fn(Fields.Install_Date, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnIsServiceType(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnIsServiceType
        Get
            FnIsServiceType = Fn(Fields.Is_Service_Type, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnItemNameNumber(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnItemNameNumber
        Get
            ' Resolves to Item_Number_or_Name, the column that both older item name columns were
            ' renamed into by GetChanges.
            FnItemNameNumber = Fn(Fields.Item_Number_or_Name, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnOrderTroubleNumber(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnOrderTroubleNumber
        Get
            ' Order_or_Trouble_Number was renamed from Order_or_Ticket_Number and takes its type
            ' and length from WorkOrderMain.Order_Number.
            FnOrderTroubleNumber = Fn(Fields.Order_or_Trouble_Number, includeTableInName)
        End Get
    End Property
    Public ReadOnly Property FnAlternateOrderNumber(Optional ByVal includeTableInName As Boolean = False) As String _
    Implements IBilledAssignmentItemEquipmentBase.FnAlternateOrderNumber
        Get
            FnAlternateOrderNumber = Fn(Fields.Alternate_Order_Number, includeTableInName)
        End Get
    End Property
    Public ReadOnly Property FnOrganizationName(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnOrganizationName
        Get
            FnOrganizationName = Fn(Fields.Organization_Name, includeTableInName)
        End Get
    End Property
    Public ReadOnly Property FnOrganizationPath(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnOrganizationPath
        Get
            ' Organization_Path is declared as a plain String with no length passed, unlike the
            ' organization name and abbreviation, which copy their length from OrgData.
            FnOrganizationPath = Fn(Fields.Organization_Path, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnQuantity(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnQuantity
        Get
            ' Quantity copies the data type of EquipmentServiceAssignedItem.Quantity, so the
            ' billed count keeps the same type as the assignment it was billed from.
            FnQuantity = Fn(Fields.Quantity, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnSerialNumber(Optional ByVal includeTableInName As Boolean = False) As String _
         Implements IBilledAssignmentItemEquipmentBase.FnSerialNumber
        Get
            FnSerialNumber = Fn(Fields.Serial_Number, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnSiteName(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnSiteName
        Get
            FnSiteName = Fn(Fields.Site_Name, includeTableInName)
        End Get
    End Property
    Public ReadOnly Property FnSiteGUID(Optional ByVal includeTableInName As Boolean = False) As String _
    Implements IBilledAssignmentItemEquipmentBase.FnSiteGUID
        Get
            ' SiteGUID is declared directly as Guid and points at a site record, while Site_Name
            ' and Site_Code store text copied at billing time.
            FnSiteGUID = Fn(Fields.SiteGUID, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnSiteCode(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnSiteCode
        Get
            FnSiteCode = Fn(Fields.Site_Code, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnItemType(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnItemType
        Get
            ' Item_Type holds a numeric assignment type whose dropdown choices are copied from
            ' BilledAssignment in GetFields.
            FnItemType = Fn(Fields.Item_Type, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnOrgAbbreviation(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnOrgAbbreviation
        Get
            FnOrgAbbreviation = Fn(Fields.Organization_Abbreviation, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnTypeOfServiceGUID(Optional ByVal includeTableInName As Boolean = False) As String _
         Implements IBilledAssignmentItemEquipmentBase.FnTypeOfServiceGUID
        Get
            ' TypeOfServiceGUID copies only its data type from EquipmentServiceMain. No length or
            ' description is passed.
            FnTypeOfServiceGUID = Fn(Fields.TypeOfServiceGUID, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnIsChargeReimbursable(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnIsChargeReimbursable
        Get
            ' Is_Charge_Reimbursable is declared directly as Boolean with DbFieldDefault.Valid and
            ' carries no field description.
            FnIsChargeReimbursable = Fn(Fields.Is_Charge_Reimbursable, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnTypeOfServiceID(Optional ByVal includeTableInName As Boolean = False) As String _
    Implements IBilledAssignmentItemEquipmentBase.FnTypeOfServiceID
        Get
            FnTypeOfServiceID = Fn(Fields.Type_of_Service_ID, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnVendorName(Optional ByVal includeTableInName As Boolean = False) As String _
    Implements IBilledAssignmentItemEquipmentBase.FnVendorName
        Get
            FnVendorName = Fn(Fields.Vendor_Name, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnLocation(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnLocation
        Get
            FnLocation = Fn(Fields.Location, includeTableInName)
        End Get
    End Property
    Public ReadOnly Property FnPartName(Optional ByVal includeTableInName As Boolean = False) As String _
        Implements IBilledAssignmentItemEquipmentBase.FnPartName
        Get
            FnPartName = Fn(Fields.Part_Name, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnIsAutomaticAdjustment(Optional ByVal includeTableInName As Boolean = False) As String _
         Implements IBilledAssignmentItemEquipmentBase.FnIsAutomaticAdjustment
        Get
            ' Is_Automatic_Adjustment is a Boolean with the ZeroIfEmpty default, the same default
            ' used by the two charge amount columns.
            FnIsAutomaticAdjustment = Fn(Fields.Is_Automatic_Adjustment, includeTableInName)
        End Get
    End Property

    Public ReadOnly Property FnUnitCost(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnUnitCost
        Get
            ' Unit_Cost is a Decimal with DbFieldDefault.Valid, unlike One_Time_Charge and
            ' Mission_Funded_One_Time_Charge, which use ZeroIfEmpty.
            FnUnitCost = Fn(Fields.Unit_Cost, includeTableInName)
        End Get
    End Property

    ''' <summary>
    ''' Rows here are one-time charges, so code branching on this property always takes the
    ''' non-recurring path for this table.
    ''' </summary>
    Public ReadOnly Property IsRecurringCostType() As Boolean Implements IBilledAssignmentItemEquipmentBase.IsRecurringCostType
        Get
            Return False
        End Get
    End Property
#Region "Standard COde for all Schema Classes"

    ''' <summary>
    ''' Every DBField, constraint, index and foreign key in this class uses this name to identify
    ''' its table, so all of them must agree on TblName.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Builds the full column list in a fixed order, assigns m_DbFields as it goes, and returns
    ''' that same collection. DBFields calls it only while m_DbFields is Nothing, so it normally
    ''' runs once per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' A new collection replaces any previous one, so calling GetFields again discards earlier
        ' field objects that callers may still hold.
        m_DbFields = New DBFieldCollection
        ' GUID identifies the row. CreateTableConstraints makes it unique, and RelateToGUID uses
        ' it as the parent column for foreign keys from other tables.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.GUID.ToString, _
                                    True, _
                                    GetType(System.Guid)))

        m_DbFields.Add(New DBField(TableName, _
                                   Fields.OrganizationGUID.ToString, _
                                   False, _
                                   GetType(System.Guid), _
                                   p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="The organization that was related in account management when this record was billed."))

        ' EquipmentServiceAssignedItemGUID gets its own unique constraint, so each assigned item
        ' can appear in at most one row of this table.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.EquipmentServiceAssignedItemGUID.ToString, _
                                    True, _
                                    GetType(System.Guid), _
                                    p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="Identifies the Billed Assignment Item."))
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.BilledHistoryGUID.ToString, _
                                    true, _
                                    GetType(System.Guid), _
                                    p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="Identifies the Item Billed History."))
        ' The two charge amounts use ZeroIfEmpty as their default, while the descriptive snapshot
        ' columns further down use Valid.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.One_Time_Charge.ToString, _
                                    True, _
                                    GetType(System.Decimal), _
                                    p_fieldDefaultValue:=DbFieldDefault.ZeroIfEmpty, _
                                    p_fieldDescription:="Identifies the One Time Charge for the Item."))

        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Mission_Funded_One_Time_Charge.ToString, _
                                    True, _
                                    GetType(System.Decimal), _
                                    p_fieldDefaultValue:=DbFieldDefault.ZeroIfEmpty, _
                                    p_fieldDescription:="The one-time charge if this charge was mission funded."))

        m_DbFields.Add(New DBField(TableName, _
                                   Fields.Is_Automatic_Adjustment.ToString, _
                                   True, _
                                   GetType(Boolean), _
                                   p_fieldDefaultValue:=DbFieldDefault.ZeroIfEmpty, _
                                    p_fieldDescription:="Indicates whether or not a charge is an automatic adjustment that was made by cairs.net."))

        ' Instances of the source schema classes are created only to read their column
        ' definitions, so each snapshot column takes on its source's data type and length.
        Dim eqpFields As EquipmentServiceMain = New EquipmentServiceMain

        Dim eqmd As DBField = eqpFields(EquipmentServiceMain.Fields.Equipment_or_Service_Name)
        ' Math.Max keeps this column at least 255 long. A source length of 100 becomes 255, while
        ' a source length of 400 stays 400, so the snapshot is never narrower than the source.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Equipment_or_Service_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    Math.Max(eqmd.MaxLength, 255), _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The name of the equipment or service that was billed."))

        eqmd = eqpFields(EquipmentServiceMain.Fields.Description)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Equipment_or_Service_Description.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The notes related to the equipment or service that was billed."))

        ' Part_Name gets a minimum length of 100: a source length of 50 becomes 100, and a source
        ' length of 150 stays 150.
        eqmd = eqpFields(EquipmentServiceMain.Fields.Part_Name)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Part_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    Math.Max(eqmd.MaxLength, 100), _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The part name related to the equipment or service that was billed."))


        ' Type information comes from EquipmentServiceType rather than EquipmentServiceMain, so
        ' both the type name and the service flag follow that class.
        Dim eqtFields As EquipmentServiceType = New EquipmentServiceType()

        eqmd = eqtFields(EquipmentServiceType.Fields.Equipment_Or_Service_Type)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Equipment_or_Service_Type.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The type related to the equipment or service that was billed."))

        eqmd = eqtFields(EquipmentServiceType.Fields.Is_Service_Type)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Is_Service_Type.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="Indicates whether the item billed was an equipment or service record."))

        ' assItemFields is reused later for Quantity and Location, so all three columns follow
        ' EquipmentServiceAssignedItem.
        Dim assItemFields As EquipmentServiceAssignedItem = New EquipmentServiceAssignedItem

        eqmd = assItemFields(EquipmentServiceAssignedItem.Fields.Install_Date)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Install_Date.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The date that the equipment or service was installed."))

        ' Site_Name and Site_Code copy Site definitions at exact length, with no minimum applied.
        Dim siteFields As Site = New Site

        eqmd = siteFields(Site.Fields.Site)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Site_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The site that the name or number was installed in at the time of billing."))

        eqmd = siteFields(Site.Fields.Site_Code)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Site_Code.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The site code that the name or number was installed in at the time of billing."))

        ' SiteGUID is declared directly rather than copied, so changes to the Site key's
        ' definition do not flow into this column.
        m_DbFields.Add(New DBField(TableName, _
                           Fields.SiteGUID.ToString, _
                           False, _
                           GetType(Guid), _
                           p_fieldDefaultValue:=DbFieldDefault.Valid, _
                            p_fieldDescription:="References the site currently in the system."))

        ' Serial_Number is the only column taken from EquipmentServiceItem.
        Dim assEquipFields As EquipmentServiceItem = New EquipmentServiceItem

        eqmd = assEquipFields(EquipmentServiceItem.Fields.Serial_Number)
        m_DbFields.Add(New DBField(TableName, _
                                   Fields.Serial_Number.ToString, _
                                   False, _
                                   eqmd.DataType, _
                                   eqmd.MaxLength, _
                                   DbFieldDefault.Valid, _
                                   p_fieldDescription:="The serial number of the equipment or service that was billed."))

        ' Quantity is read from the assItemFields instance created earlier, not from a new one.
        eqmd = assItemFields(EquipmentServiceAssignedItem.Fields.Quantity)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Quantity.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The number of items that were billed for."))

        ' Both order number columns take their definitions from WorkOrderMain at exact source
        ' length.
        Dim wkFields As WorkOrderMain = New WorkOrderMain

        eqmd = wkFields(WorkOrderMain.Fields.Order_Number)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Order_or_Trouble_Number.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The work order related to this item, if any."))

        eqmd = wkFields(WorkOrderMain.Fields.Alternate_Order_Number)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Alternate_Order_Number.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The alternate order related to this item, if any."))

        ' Building_Name copies Building's definition at exact length.
        Dim buildingFields As Building = New Building

        eqmd = buildingFields(Building.Fields.Building_Name)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Building_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The building related to this item."))

        ' Organization_Name and Organization_Abbreviation both apply the 255 minimum to the
        ' OrgData length.
        Dim orgFields As OrgData = New OrgData

        eqmd = orgFields(OrgData.Fields.Organization_Name)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Organization_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    Math.Max(eqmd.MaxLength, 255), _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The organization related to this item."))
        ' Organization_Path has no source class, so no length is passed and whatever default
        ' DBField applies is used.
        m_DbFields.Add(New DBField(TableName, _
                                   Fields.Organization_Path.ToString, _
                                   False, _
                                   GetType(String), _
                                   p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="The organization related to this item."))

        eqmd = orgFields(OrgData.Fields.Abbreviation)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Organization_Abbreviation.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    Math.Max(eqmd.MaxLength, 255), _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The abbreviation for the related organization at the time of billing."))

        ' Item_Number_or_Name and Item_Type copy their definitions from BilledAssignment.
        Dim baFields As BilledAssignment = New BilledAssignment

        eqmd = baFields(BilledAssignment.Fields.Item_Number_or_Name)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Item_Number_or_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The set/circuit/order/trouble, etc that this item was installed under."))

        eqmd = baFields(BilledAssignment.Fields.Item_Type)
        ' No length is passed here. The DropdownManager is copied so the stored numeric type
        ' offers the same choices as in BilledAssignment.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Item_Type.ToString(), _
                                    False, _
                                    eqmd.DataType, _
                                    p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_dropdownClass:=eqmd.DropdownManager, _
                                    p_fieldDescription:="A numeric value that indicates the type of assignment, such as circuit, set, work order, etc."))

        ' Reuses eqpFields for the service type key and copies only its data type.
        eqmd = eqpFields(EquipmentServiceMain.Fields.TypeOfServiceGUID)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.TypeOfServiceGUID.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="Relates to the type of service for this charge."))
        ' tosFields is read only for Type_of_Service_ID. Is_Charge_Reimbursable, added next, is
        ' declared as Boolean directly.
        Dim tosFields As TypeOfService = New TypeOfService
        m_DbFields.Add(New DBField(TableName, _
                                   Fields.Is_Charge_Reimbursable.ToString(), _
                                   False, _
                                   GetType(Boolean), _
                                   p_fieldDefaultValue:=DbFieldDefault.Valid))
        ' Type_of_Service_ID keeps the TypeOfService length exactly, with no minimum applied.
        eqmd = tosFields(TypeOfService.Fields.Type_of_Service_ID)
        m_DbFields.Add(New DBField(TableName, _
                                   Fields.Type_of_Service_ID.ToString, _
                                   False, _
                                   eqmd.DataType, _
                                   eqmd.MaxLength, _
                                   DbFieldDefault.Valid, _
                                    p_fieldDescription:="The type of service id at the time of billing."))

        ' Vendor_Name copies Vendor's definition at exact length.
        Dim vendorFields As Vendor = New Vendor

        eqmd = vendorFields(Vendor.Fields.Vendor_Name)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Vendor_Name.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The vendor of the equipment or service at the time of billing."))

        ' Location is the third column taken from assItemFields.
        eqmd = assItemFields(EquipmentServiceAssignedItem.Fields.Location)
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Location.ToString, _
                                    False, _
                                    eqmd.DataType, _
                                    eqmd.MaxLength, _
                                    DbFieldDefault.Valid, _
                                    p_fieldDescription:="The location of the equipment or service at the time of billing."))


        ' Unit_Cost is a standalone Decimal that is not copied from any source class.
        m_DbFields.Add(New DBField(TableName, _
                                    Fields.Unit_Cost.ToString, _
                                    False, _
                                    GetType(Decimal), _
                                    p_fieldDefaultValue:=DbFieldDefault.Valid, _
                                    p_fieldDescription:="The charge for one item."))


        ' The returned collection is the same object stored in m_DbFields, so DBFields and this
        ' result refer to one collection.
        Return m_DbFields

    End Function

    ''' <summary>
    ''' Lazily builds the column list on first read. Every Fn, DBFieldItem and interface accessor
    ''' goes through this property.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' dsNew must already contain a table named TableName, because both constraints look that table
    ''' up by name.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim args = New ADOMod.BuildConstraintArgs() With {.Table = dsNew.Tables(TableName)}

        ' The GUID uniqueness constraint is built nonclustered in the Billing filegroup and covers
        ' the GUID column only.
        args.ClusteringOption = ADOMod.ClusterType.NonClustered
        args.FileGroup = "Billing"
        args.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(args)

        'There can not be two equipment billings for the same BAI.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                      New String() {Fn(Fields.EquipmentServiceAssignedItemGUID)})

    End Sub

    ''' <summary>
    ''' Rule.None for both delete and update means that changing or deleting a BilledHistory row
    ''' takes no action on the related rows here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' The index is non-unique because BilledHistoryGUID, unlike EquipmentServiceAssignedItemGUID,
    ''' is not required to be distinct, so several rows may share one history record.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                   New String() {Fn(Fields.BilledHistoryGUID)})

    End Sub

    '20050715 - Removed spaces in member names so easier to use GUI
    Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the field up by the enum member's name, so only members that GetFields
            ' actually added resolve to a column.
            Return DBFields.Item(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Gets the DB Field Name for the specified field.
    ''' </summary>
    ''' <param name="IncludeTableInName">If set to true, names will be returned as TableName.FieldName. Otherwise, fields
    ''' will be returned as FieldName.</param>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the field's PermName rather than the enum member name, so the column's
            ' PermName, not the Fields enum, governs generated SQL.
            Dim fld As String = DBFieldItem(WhichField).PermName

            If IncludeTableInName Then
                ' For example, Fn(Fields.GUID, True) returns TableName, a dot, then the GUID
                ' column's PermName.
                fld = TableName & "." & fld
            End If

            Return fld
        End Get
    End Property

    ''' <summary>
    ''' SQLJoin(Fields.GUID, " = ", "b.GUID") gives the table-qualified name followed by " =
    ''' b.GUID". No spaces are added and Value is appended as given, so the caller supplies spacing
    ''' and any quoting.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, _
        ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Browsable(False) hides this property from designer property grids. The getter always returns
    ''' True.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns fixed text describing the table's purpose, whatever state the instance is in.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "For each one-time charge billed, a record is added to this table to keep track of when the item was billed and the total charge."
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Shared, so it needs no caller instance. It builds a throwaway instance only to read
    ''' TableName and the GUID column name.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
        ByVal p_GUIDFieldToRelate As String, _
        ByVal DeleteRule As Rule, _
        ByVal UpdateRule As Rule)
        Dim schema As EquipmentServiceBilledOneTime = New EquipmentServiceBilledOneTime
        ' The other table is the child: its p_GUIDFieldToRelate column references this table's
        ' GUID, using the delete and update rules the caller chooses.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_GUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Member names serve as column names via ToString and as the keys DBFieldItem looks up.
    ''' Renaming a member renames its column and changes the targets in GetChanges, and only members
    ''' added in GetFields resolve to a column.
    ''' </summary>
    Public Enum Fields
        EquipmentServiceAssignedItemGUID
        Order_or_Trouble_Number
        Item_Number_or_Name
        Item_Type
        One_Time_Charge
        GUID
        Mission_Funded_One_Time_Charge
        BilledHistoryGUID
        OrganizationGUID
        Equipment_or_Service_Name
        Equipment_or_Service_Description
        Building_Name
        Equipment_or_Service_Type
        Install_Date
        Is_Service_Type
        Alternate_Order_Number
        Organization_Name
        Organization_Path
        Quantity
        Serial_Number
        Site_Name
        SiteGUID
        Site_Code
        Organization_Abbreviation
        TypeOfServiceGUID
        Is_Charge_Reimbursable
        Type_of_Service_ID
        Vendor_Name
        Location
        Part_Name
        Is_Automatic_Adjustment
        Unit_Cost
        ITEM_NBR_NAME
        BILL_DTTM
        ItemName
        BillingPeriodGUID
        AccountCode
        TelephoneNumber
        RevUpgradeReimburseOneTimeCharge
        RevUpgradeMissionFundedOneTimeCharge
    End Enum
End Class
End Namespace
