' Defines the table that records one row per billed period of a recurring equipment or service
' charge, and maps the Fields enum to its column definitions. GetFields builds the column
' collection, copying data types and lengths from the schema classes of the tables the billed
' values come from, so each copied column matches its source. DBFields caches that collection, and
' every Fn* and DbField* property resolves through DBFieldItem into the cache. The interface
' properties hand out column names, optionally table-qualified, so code written against those
' interfaces can query this table. CreateTableConstraints, CreateForeignKeyConstraints and
' CreateIndexes add the unique GUID constraint, the BilledHistory relation and two indexes to a
' DataSet, and GetChanges lists old column names that were renamed or dropped.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Collections.Generic
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Namespace Schema
''' <summary>
''' For each recurring charge billed, a record is added to this table to keep track
''' of when the item was billed and the total charge.  There will be one record
''' for each time period that is billed for this item.
''' </summary>
Partial Public Class EquipmentServiceBilledRecurring
	Implements IBilledAssignmentItemEquipmentBase
	Implements IClsChangedSchema

	''' <summary>
	''' Builds the metadata descriptor fresh on each call, naming two action classes and the columns
	''' sync needs. Because it calls Fn, the first call also forces the lazy build of the column
	''' collection.
	''' </summary>
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim m As MetaSchemaProperties = New MetaSchemaProperties
		m.ActionClass.Add("BillingAccount")
		m.ActionClass.Add("BilledAssignmentAccount")
		' Only the assigned item GUID column is registered as needed by sync. The name comes from
		' Fn, so it follows that field's PermName.
		m.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.EquipmentServiceAssignedItemGUID))
		Return m
	End Function
	''' <summary>
	''' Lists schema history so an existing table can be upgraded. Each entry is either a dropped
	''' column or an old name mapped to a current enum name. The list is rebuilt on every call and
	''' its order is kept as written.
	''' </summary>
	Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim cList As New List(Of Utility.ChangeSchemaItem)
		cList.Add(Utility.ChangeSchemaItem.DeletedField("Equipment_Or_Service_Notes", New Date(2011, 10, 27)))
		cList.Add(Utility.ChangeSchemaItem.RenamedField("Order_or_Ticket_Number", Fields.Order_or_Trouble_Number.ToString, New Date(2011, 10, 27)))
		' Two different old names, Name_or_Number and Item_Name_or_Number, both map to
		' Item_Number_or_Name. A table carrying either one is therefore brought to the same
		' current column.
		cList.Add(Utility.ChangeSchemaItem.RenamedField("Name_or_Number", Fields.Item_Number_or_Name.ToString, New Date(2011, 10, 27)))
		cList.Add(Utility.ChangeSchemaItem.RenamedField("Item_Name_or_Number", Fields.Item_Number_or_Name.ToString, New Date(2012, 4, 18)))
		cList.Add(Utility.ChangeSchemaItem.RenamedField("Assignment_Type", Fields.Item_Type.ToString, New Date(2011, 10, 27)))
		cList.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New Date(2011, 12, 13)))
		' The new name is taken from the enum's ToString, the same key GetFields uses. Renaming
		' that enum member therefore changes both the column definition and this mapping target
		' together.
		cList.Add(Utility.ChangeSchemaItem.RenamedField("BilledAssignmentItemGUID", Fields.EquipmentServiceAssignedItemGUID.ToString(), New Date(2021, 12, 13)))

		Return cList
	End Function

	''' <summary>
	''' Charge GUID DBField
	''' </summary>
	Public ReadOnly Property DbFieldGuid As DBField Implements IBilledAssignmentItemChargeBase.DbFieldGuid
		Get
			' Goes through the default DBFieldItem property, so the first access builds the column
			' collection if it has not been built yet.
			Return DBFieldItem(Me.Fields.GUID)
		End Get
	End Property
	''' <summary>
	''' Charge DbField
	''' </summary>
	Public ReadOnly Property DbFieldCharge As DBField Implements IBilledAssignmentItemChargeBase.DbFieldCharge
		Get
			' The charge column handed to shared charge code is Recurring_Charge.
			' Mission_Funded_Recurring_Charge is exposed separately through
			' FnMissionFundedChargeAmount.
			Return DBFieldItem(Me.Fields.Recurring_Charge)
		End Get
	End Property

	''' <summary>
	''' Standard field name for the GUID
	''' </summary>
	Public ReadOnly Property FnGuid As String Implements IBilledAssignmentItemChargeBase.FnGuid
		Get
			' Returns the bare PermName with no table prefix, since this interface member takes no
			' includeTableInName argument.
			Return Me.Fn(Fields.GUID)
		End Get
	End Property

	''' <summary>
	''' The total charge for the time period to bill.
	''' </summary>
	''' <remarks>Same as Fields.Recurring_Charge</remarks>
	Public ReadOnly Property FnChargeAmount As String Implements IBilledAssignmentItemChargeBase.FnChargeAmount
		Get
			Return Me.Fn(Fields.Recurring_Charge)
		End Get
	End Property
	''' <summary>
	''' The recurring charge if this charge was mission funded.
	''' </summary>
	Public ReadOnly Property FnMissionFundedChargeAmount(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnMissionFundedChargeAmount
		Get
			' Passes includeTableInName through to Fn. With True the result is prefixed by the
			' table name and a dot, which keeps the column unambiguous in joins. The other Fn*
			' properties with this parameter work the same way.
			Return Me.Fn(Fields.Mission_Funded_Recurring_Charge, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' Relates to the billed assignment item
	''' </summary>
	Public ReadOnly Property FnBilledAssignmentItemGUID As String Implements IBilledAssignmentItemEquipmentBase.FnBilledAssignmentItemGUID
		Get
			' The interface calls this column the billed assignment item GUID, but it resolves to
			' EquipmentServiceAssignedItemGUID. GetChanges maps the old BilledAssignmentItemGUID
			' name to that same field.
			Return Me.Fn(Fields.EquipmentServiceAssignedItemGUID)
		End Get
	End Property

	''' <summary>
	''' For associating all the items with the same billed history.
	''' </summary>
	Public ReadOnly Property FnBilledHistoryGUID As String Implements IBilledAssignmentItemChargeBase.FnBilledHistoryGUID
		Get
			' This column is the one CreateForeignKeyConstraints relates to BilledHistory, and it
			' leads the second index built in CreateIndexes.
			Return Me.Fn(Fields.BilledHistoryGUID)
		End Get
	End Property

	''' <summary>
	''' The organization that was related in account management when this record was billed.
	''' </summary>
	Public ReadOnly Property DbFieldOrgGuid As DBField Implements IBilledAssignmentItemChargeBase.DbFieldOrgGuid
		Get
			Return Me.DBFieldItem(Fields.OrganizationGUID)
		End Get
	End Property

	''' <summary>
	''' The organization that was related in account management when this record was billed.
	''' </summary>
	Public ReadOnly Property FnOrgGUID As String Implements IBilledAssignmentItemChargeBase.FnOrgGUID
		Get
			Return Me.Fn(Fields.OrganizationGUID)
		End Get
	End Property

	''' <summary>
	''' The unqualified RelateToGUID call resolves to the Shared method of this class. That method
	''' builds its own instance to read the table and column names, so nothing on Me is used here.
	''' </summary>
	Friend Sub RelateToChargeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		RelateToGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
	End Sub
	''' <summary>
	''' A private explicit implementation that exposes the interface's RelateToGUID. Code in the
	''' assembly calls RelateToChargeGUID directly, and both routes end in the same Shared method.
	''' </summary>
	Private Sub IBilledAssignmentItemChargeBase_RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule) Implements IBilledAssignmentItemChargeBase.RelateToGUID
		Me.RelateToChargeGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
	End Sub

	''' <summary>
	''' The name of the equipment or service that was billed.
	''' </summary>
	Public ReadOnly Property FnEquipmentName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnEquipmentName
		Get
			' Holds the equipment or service name copied at billing. Its length is taken from
			' EquipmentServiceMain with a floor of 255 characters, set in GetFields.
			Return Me.Fn(Fields.Equipment_or_Service_Name, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The notes related to the equipment or service that was billed.
	''' </summary>
	Public ReadOnly Property FnEquipmentDescription(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnEquipmentDescription
		Get
			Return Me.Fn(Fields.Equipment_or_Service_Description, includeTableInName)
		End Get
	End Property

	''' <summary>
	'''  The name of the building that has been or will be billed
	''' </summary>
	Public ReadOnly Property FnBuildingName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnBuildingName
		Get
			Return Me.Fn(Fields.Building_Name, includeTableInName)
		End Get
	End Property


	''' <summary>
	''' The type related to the equipment or service that was billed.
	''' </summary>
	Public ReadOnly Property FnEquipmentServiceType(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnEquipmentServiceType
		Get
			Return Me.Fn(Fields.Equipment_or_Service_Type, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' The date that the equipment or service was installed.
	''' </summary>
	Public ReadOnly Property FnInstallDate(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnInstallDate
		Get
			Return Me.Fn(Fields.Install_Date, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' Indicates whether the item billed was an equipment or service record.
	''' </summary>
	Public ReadOnly Property FnIsServiceType(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnIsServiceType
		Get
			Return Me.Fn(Fields.Is_Service_Type, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The set/circuit/order/trouble, etc that this item was installed under.
	''' </summary>
	Public ReadOnly Property FnItemNameNumber(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnItemNameNumber
		Get
			Return Me.Fn(Fields.Item_Number_or_Name, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The work order related to this item, if any. 
	''' </summary>
	Public ReadOnly Property FnOrderTroubleNumber(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnOrderTroubleNumber
		Get
			Return Me.Fn(Fields.Order_or_Trouble_Number, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' The alternate order related to this item, if any.
	''' </summary>
	Public ReadOnly Property FnAlternateOrderNumber(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnAlternateOrderNumber
		Get
			Return Me.Fn(Fields.Alternate_Order_Number, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The organization related to this item.
	''' </summary>
	Public ReadOnly Property FnOrganizationName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnOrganizationName
		Get
			Return Me.Fn(Fields.Organization_Name, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The organization related to this item.
	''' </summary>
	Public ReadOnly Property FnOrganizationPath(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnOrganizationPath
		Get
			Return Me.Fn(Fields.Organization_Path, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The number of items that were billed for.
	''' </summary>
	Public ReadOnly Property FnQuantity(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnQuantity
		Get
			Return Me.Fn(Fields.Quantity, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' The serial number of the equipment or service that was billed.
	''' </summary>
	Public ReadOnly Property FnSerialNumber(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnSerialNumber
		Get
			Return Me.Fn(Fields.Serial_Number, includeTableInName)
		End Get
	End Property


	''' <summary>
	''' The site that the name or number was installed in at the time of billing.
	''' </summary>
	Public ReadOnly Property FnSiteName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnSiteName
		Get
			Return Me.Fn(Fields.Site_Name, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' References the site currently in the system.
	''' </summary>
	Public ReadOnly Property FnSiteGUID(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnSiteGUID
		Get
			Return Me.Fn(Fields.SiteGUID, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The site code that the name or number was installed in at the time of billing.
	''' </summary>
	Public ReadOnly Property FnSiteCode(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnSiteCode
		Get
			Return Me.Fn(Fields.Site_Code, includeTableInName)
		End Get
	End Property


	''' <summary>
	''' A numeric value that indicates the type of assignment, such as circuit, set, work order, etc.
	''' </summary>
	Public ReadOnly Property FnItemType(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnItemType
		Get
			Return Me.Fn(Fields.Item_Type, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The abbreviation for the related organization at the time of billing.
	''' </summary>
	Public ReadOnly Property FnOrgAbbreviation(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnOrgAbbreviation
		Get
			Return Me.Fn(Fields.Organization_Abbreviation, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' Relates to the type of service for this charge.
	''' </summary>
	Public ReadOnly Property FnTypeOfServiceGUID(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnTypeOfServiceGUID
		Get
			Return Me.Fn(Fields.TypeOfServiceGUID, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' Indicates whether or not the charge is reimbursable.
	''' </summary>
	Public ReadOnly Property FnIsChargeReimbursable(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnIsChargeReimbursable
		Get
			Return Me.Fn(Fields.Is_Charge_Reimbursable, includeTableInName)
		End Get
	End Property


	''' <summary>
	''' The type of service id at the time of billing.
	''' </summary>
	Public ReadOnly Property FnTypeOfServiceID(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnTypeOfServiceID
		Get
			Return Me.Fn(Fields.Type_of_Service_ID, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' The vendor of the equipment or service at the time of billing.
	''' </summary>
	Public ReadOnly Property FnVendorName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnVendorName
		Get
			Return Me.Fn(Fields.Vendor_Name, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' The location of the equipment or service at the time of billing.
	''' </summary>
	Public ReadOnly Property FnLocation(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnLocation
		Get
			Return Me.Fn(Fields.Location, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' Returns the column name for the part name copied at billing. Its length is taken from
	''' EquipmentServiceMain's Part_Name with a floor of 100 characters.
	''' </summary>
	Public ReadOnly Property FnPartName(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnPartName
		Get
			Return Me.Fn(Fields.Part_Name, includeTableInName)
		End Get
	End Property

	''' <summary>
	''' Indicates whether or not a charge is an automatic adjustment that was made by cairs.net.
	''' </summary>
	Public ReadOnly Property FnIsAutomaticAdjustment(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnIsAutomaticAdjustment
		Get
			Return Me.Fn(Fields.Is_Automatic_Adjustment, includeTableInName)
		End Get
	End Property
	''' <summary>
	''' The charge for one item per month.
	''' </summary>
	Public ReadOnly Property FnUnitCost(Optional ByVal includeTableInName As Boolean = False) As String Implements IBilledAssignmentItemEquipmentBase.FnUnitCost
		Get
			Return Me.Fn(Fields.Unit_Cost, includeTableInName)
		End Get
	End Property


	''' <summary>
	''' Always True for this table, which lets code holding only the interface tell recurring charge
	''' rows apart.
	''' </summary>
	Public ReadOnly Property IsRecurringCostType As Boolean Implements IBilledAssignmentItemEquipmentBase.IsRecurringCostType
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' The constant is the single source of the table name. TableName, Fn's qualified form and
	''' every DBField built in GetFields all read it.
	''' </summary>
	Public Const TblName As String = "EquipmentServiceBilledRecurring"

	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return Me.TblName
		End Get
	End Property

#Region "Field Definitions"

	''' <summary>
	''' Assigns m_DbFields before filling it, so the collection returned is the same object DBFields
	''' caches. Calling this again would replace the cached collection with a fresh one. Field names
	''' are always the enum member's ToString, which is the key DBFieldItem uses for lookup.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		' The GUID key column passes Nothing for both its default and its description, unlike the
		' other columns below, which carry descriptions.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.GUID.ToString, True, GetType(Guid), , Nothing, , , , Nothing))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.OrganizationGUID.ToString, False, GetType(Guid), , , , , , _
					   "The organization that was related in account management when this record was billed."))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.EquipmentServiceAssignedItemGUID.ToString, True, GetType(Guid), , , , , , _
					  "Identifies the Billed Assignment Item."))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.BilledHistoryGUID.ToString, True, GetType(Guid)))
		' Recurring_Charge gets ZeroDefault, as do Mission_Funded_Recurring_Charge and
		' Is_Automatic_Adjustment. A row inserted without these values therefore holds zero or
		' false rather than no value.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Recurring_Charge.ToString, True, GetType(Decimal), , Unique.Utilities.DbFieldDefault.ZeroDefault))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Mission_Funded_Recurring_Charge.ToString, True, GetType(Decimal), , Unique.Utilities.DbFieldDefault.ZeroDefault, , , , _
					   "The recurring charge if this charge was mission funded."))
		' Bill_From_Date and Bill_To_Date bound the single period this row bills. A separate row
		' is written for each period billed for the same item.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Bill_From_Date.ToString, True, GetType(Date)))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Bill_To_Date.ToString, True, GetType(Date)))
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Is_Automatic_Adjustment.ToString, True, _
				 GetType(Boolean), , Unique.Utilities.DbFieldDefault.ZeroDefault, , , , "Indicates whether or not a charge is an automatic adjustment that was made by cairs.net."))
		' No relation is created for BilledAssignmentAccountGUID in CreateForeignKeyConstraints.
		' The only foreign key built there is the one to BilledHistory.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.BilledAssignmentAccountGUID.ToString, False, GetType(Guid)))

		' From here on, each copied column borrows DataType and MaxLength from a temporary
		' instance of the source table's schema class. A change to a source column's type or
		' length flows into this table's definition automatically.
		Dim esm As New EquipmentServiceMain
		Dim fld1 As Unique.Utilities.DBField = esm(EquipmentServiceMain.Fields.Equipment_or_Service_Name)
		' Math.Max sets a floor on the length. A source MaxLength of 100 gives 255 here, while a
		' source length of 500 stays 500, so a longer source is never truncated.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Equipment_or_Service_Name.ToString, False, fld1.DataType, Math.Max(fld1.MaxLength, 255), , , , , "The name of the equipment or service that was billed."))
		Dim fld1b As Unique.Utilities.DBField = esm(EquipmentServiceMain.Fields.Description)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Equipment_or_Service_Description.ToString, False, fld1b.DataType, fld1b.MaxLength, , , , , "The notes related to the equipment or service that was billed."))
		Dim fld1c As Unique.Utilities.DBField = esm(EquipmentServiceMain.Fields.Part_Name)
		' The floor here is 100. A source Part_Name of 50 yields 100, and a source length of 150
		' yields 150.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Part_Name.ToString, False, fld1c.DataType, Math.Max(fld1c.MaxLength, 100), , , , , "The part name related to the equipment or service that was billed."))
		Dim esb As New EquipmentServiceType
		Dim fld2 As Unique.Utilities.DBField = esb(EquipmentServiceType.Fields.Equipment_Or_Service_Type)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Equipment_or_Service_Type.ToString, False, fld2.DataType, fld2.MaxLength, , , , , "The type related to the equipment or service that was billed."))
		Dim fld4 As Unique.Utilities.DBField = esb(EquipmentServiceType.Fields.Is_Service_Type)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Is_Service_Type.ToString, False, fld4.DataType, fld4.MaxLength, , , , , "Indicates whether the item billed was an equipment or service record."))

		Dim esai As New EquipmentServiceAssignedItem
		Dim fld3 As Unique.Utilities.DBField = esai(EquipmentServiceAssignedItem.Fields.Install_Date)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Install_Date.ToString, False, fld3.DataType, fld3.MaxLength, , , , , "The date that the equipment or service was installed."))

		Dim SiteDd As New Site
		Dim fldS1 As Unique.Utilities.DBField = SiteDd(Site.Fields.Site)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Site_Name.ToString, False, fldS1.DataType, fldS1.MaxLength, , , , , "The site that the name or number was installed in at the time of billing."))
		Dim fldS2 As Unique.Utilities.DBField = SiteDd(Site.Fields.Site_Code)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Site_Code.ToString, False, fldS2.DataType, fldS2.MaxLength, , , , , "The site code that the name or number was installed in at the time of billing."))
		' SiteGUID explicitly passes NoDefault and is not required. Rows can therefore keep the
		' copied site name and code even when no site reference is stored.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.SiteGUID.ToString, False, GetType(Guid), , Unique.Utilities.DbFieldDefault.NoDefault, , , , _
				 "References the site currently in the system."))

		Dim ese As New EquipmentServiceItem
		Dim fld5 As Unique.Utilities.DBField = ese(EquipmentServiceItem.Fields.Serial_Number)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Serial_Number.ToString, False, fld5.DataType, fld5.MaxLength, , , , , "The serial number of the equipment or service that was billed."))

		Dim fld5b As Unique.Utilities.DBField = esai(EquipmentServiceAssignedItem.Fields.Quantity)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Quantity.ToString, False, fld5b.DataType, fld5b.MaxLength, , , , , "The number of items that were billed for."))

		Dim m As New WorkOrderMain
		Dim f12 As Unique.Utilities.DBField = m(WorkOrderMain.Fields.Order_Number)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Order_or_Trouble_Number.ToString, False, f12.DataType, f12.MaxLength, , , , , "The work order related to this item, if any."))
		Dim f12b As Unique.Utilities.DBField = m(WorkOrderMain.Fields.Alternate_Order_Number)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Alternate_Order_Number.ToString, False, f12b.DataType, f12b.MaxLength, , , , , "The alternate order related to this item, if any."))

		Dim b As New Building
		Dim f13 As Unique.Utilities.DBField = b(Building.Fields.Building_Name)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Building_Name.ToString, False, f13.DataType, f13.MaxLength, , , , , "The building related to this item."))

		Dim o As New OrgData
		Dim f14 As Unique.Utilities.DBField = o(OrgData.Fields.Organization_Name)
		' Organization_Name and Organization_Abbreviation both use a floor of 255, the same rule
		' as Equipment_or_Service_Name.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Organization_Name.ToString, False, f14.DataType, Math.Max(f14.MaxLength, 255), , , , , "The organization related to this item."))
		' Organization_Path has no source field to copy from. It is declared as a String with no
		' length argument, which leaves the length to DBField's own handling.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Organization_Path.ToString, False, GetType(String), , , , , , "The organization related to this item."))
		Dim fld14 As Unique.Utilities.DBField = o(OrgData.Fields.Abbreviation)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Organization_Abbreviation.ToString, False, fld14.DataType, Math.Max(fld14.MaxLength, 255), , , , , "The abbreviation for the related organization at the time of billing."))

		Dim b2 As New BilledAssignment
		Dim fld15 As Unique.Utilities.DBField = b2(BilledAssignment.Fields.Item_Number_or_Name)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Item_Number_or_Name.ToString, False, fld15.DataType, fld15.MaxLength, , , , , "The set/circuit/order/trouble, etc that this item was installed under."))
		Dim fld16 As Unique.Utilities.DBField = b2(BilledAssignment.Fields.Item_Type)
		' Item_Type copies only DataType and the DropdownManager from BilledAssignment's field and
		' passes no MaxLength. The numeric assignment type therefore uses the same dropdown as the
		' source.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Item_Type.ToString, False, fld16.DataType, , , , , , "A numeric value that indicates the type of assignment, such as circuit, set, work order, etc.", , fld16.DropdownManager, False))
		Dim fld17 As Unique.Utilities.DBField = esm(EquipmentServiceMain.Fields.TypeOfServiceGUID)
		' Only the data type is taken from EquipmentServiceMain's TypeOfServiceGUID. No length or
		' default is passed.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TypeOfServiceGUID.ToString, False, fld17.DataType, , , , , , "Relates to the type of service for this charge."))
		Dim tos As New TypeOfService
		' Is_Charge_Reimbursable is a Boolean with no default and no description. This differs
		' from Is_Automatic_Adjustment, which defaults to zero.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Is_Charge_Reimbursable.ToString, False, GetType(Boolean), , , , , , Nothing))
		Dim fld18 As Unique.Utilities.DBField = tos(TypeOfService.Fields.Type_of_Service_ID)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Type_of_Service_ID.ToString, False, fld18.DataType, fld18.MaxLength, , , , , "The type of service id at the time of billing."))
		Dim v As New Vendor
		Dim fld18vn As Unique.Utilities.DBField = v(Vendor.Fields.Vendor_Name)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Vendor_Name.ToString, False, fld18vn.DataType, fld18vn.MaxLength, , , , , "The vendor of the equipment or service at the time of billing."))
		Dim fld6c As Unique.Utilities.DBField = esai(EquipmentServiceAssignedItem.Fields.Location)
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Location.ToString, False, fld6c.DataType, fld6c.MaxLength, , , , , "The location of the equipment or service at the time of billing."))
		' Unit_Cost is a Decimal with no ZeroDefault, unlike Recurring_Charge, so rows may leave
		' it without a value.
		m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Unit_Cost.ToString, False, GetType(Decimal), , , , , , "The charge for one item per month."))

		Return m_DbFields
	End Function
	''' <summary>
	''' Lazily builds the column collection on first read and returns the cached one afterwards.
	''' Every DBFieldItem, Fn and DbField* lookup depends on this property.
	''' </summary>
	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property
	''' <summary>
	''' Adds a unique constraint on the GUID column only. It uses no clustering and places the
	''' constraint in the "Billing" file group, and it expects the DataSet to already contain this
	''' table.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		Dim UBCargs As New BuildConstraintArgs
		UBCargs.Table = dsNew.Tables(Me.TableName)
		UBCargs.ClusteringOption = ClusterType.None
		UBCargs.FileGroup = "Billing"
		UBCargs.SetFieldsToIndex(New String() {Me.Fn(Fields.GUID)})
		CreateUNIQUEConstraint(UBCargs)
	End Sub
	''' <summary>
	''' Relates BilledHistoryGUID to BilledHistory with Rule.None for both delete and update.
	''' Changes to a BilledHistory row therefore do not cascade into these rows.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Me.Fn(Fields.BilledHistoryGUID), Rule.None, Rule.None)
	End Sub
	''' <summary>
	''' Builds two non-unique indexes. The first is on the assigned item GUID. The second is on
	''' BilledHistoryGUID and includes the assigned item GUID and Bill_To_Date, so lookups by
	''' billing history can read those two columns from the index itself.
	''' </summary>
	Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.EquipmentServiceAssignedItemGUID)})
		Dim BuildIndexArgs As New BuildIndexArgs
		BuildIndexArgs.Table = dsNew.Tables(Me.TableName)
		BuildIndexArgs.SetFieldsToIndex(New String() {Me.Fn(Fields.BilledHistoryGUID)})
		BuildIndexArgs.SetAdditionalIncludeFieldsInIndex(New String() {Me.Fn(Fields.EquipmentServiceAssignedItemGUID), Me.Fn(Fields.Bill_To_Date)})
		CreateIndexNonUnique(BuildIndexArgs)

	End Sub

#End Region

	''' <summary>
	''' Retrieves the DbField associated with that field name.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			' Looks up the column by the enum member's name. Only members that GetFields registers
			' have a definition in the collection, and members such as ITEM_NBR_NAME or ItemCount
			' are not added there.
			Return DBFields(WhichField.ToString)
		End Get

	End Property


	''' <summary>
	''' Returns the Permanent Field Name associated with this field
	''' </summary>
	''' <param name="WhichField">Name of the field that you want the full 
	''' name of.  <example>Me.Fn(MyTable.NameField)</example></param>
	''' <param name="IncludeTableInName">True will return [tablename].[fieldname].  
	''' False will return [fieldname].  <example>
	''' 'A join against ZipCode would join against [ZipCode].[ZipCode]
	''' MyTable.SQLJoin("ZipCode", "=", Zipcodes.Fn(Zipcodes.Fields.ZipCode))
	''' </example></param>
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Returns PermName, the stored column name, rather than the enum text. For example,
			' Fn(Fields.GUID, True) yields "EquipmentServiceBilledRecurring." followed by that
			' field's PermName.
			Dim FieldString As String = Me.DBFieldItem(WhichField).PermName
			If IncludeTableInName Then
				FieldString = Me.TableName & "." & FieldString
			End If
			Return FieldString
		End Get
	End Property
	''' <summary>
	''' Concatenates the qualified column, the operator and the value with no spaces added.
	''' SQLJoin(Fields.GUID, "=", "b.GUID") gives the qualified GUID name, then "=b.GUID", so any
	''' spacing must come from the arguments.
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		Return Me.Fn(WhichField, True) & [Operator] & Value

	End Function
	''' <summary>
	''' Always True, so the table is always reported as visible.
	''' </summary>
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property
	''' <summary>
	''' Returns the same text as the class summary. Keep the two wording copies in step when either
	''' one changes.
	''' </summary>
	Public ReadOnly Property Description() As String
		Get
			Return "For each recurring charge billed, a record is added to this table to keep track " & _
			 "of when the item was billed and the total charge.  There will be one record" & _
			 " for each time period that is billed for this item."
		End Get
	End Property
	''' <summary>
	''' Shared so other schema classes can relate to this table without holding an instance. It
	''' links p_GUIDFieldToRelate in p_TableToRelate to this table's GUID column, passing the delete
	''' and update rules through and leaving the argument between them at its default.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
		Dim EsBr As New EquipmentServiceBilledRecurring
		CreateForeignKey(p_dsNew, p_TableToRelate, EsBr.TableName, p_GUIDFieldToRelate, EsBr.Fn(Fields.GUID), DeleteRule, , UpdateRule)
	End Sub

    ''' <summary>
    ''' Member names double as column keys: GetFields stores each definition under ToString of its
    ''' member, and DBFieldItem looks it up the same way. Renaming a member changes the key, and the
    ''' old name would need an entry in GetChanges.
    ''' </summary>
    Public Enum Fields
        EquipmentServiceAssignedItemGUID
        Order_or_Trouble_Number
        Item_Number_or_Name
        Item_Type
        GUID
        Recurring_Charge
        Mission_Funded_Recurring_Charge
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
        Bill_To_Date
        ITEM_NBR_NAME
        BILL_STA_DT
        BilledAssignmentAccountGUID
        BillingHistoryGUID
        EquipmentServiceHistoryGUID
        ItemName
        ItemCount
        ReimbursableChargeAmount
        MissionFundedChargeAmount
        BillingAccount_GUID
        Bill_From_Date
    End Enum
End Class

End Namespace
