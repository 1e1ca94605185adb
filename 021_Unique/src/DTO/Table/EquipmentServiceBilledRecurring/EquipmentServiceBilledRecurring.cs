/*
 * Names the columns of the EquipmentServiceBilledRecurring table or view in two parallel forms.
 * SchemaDef holds each column name as a compile-time constant. SchemaName returns each one from an
 * instance method that can qualify it with the table name. Neither class holds state, so they can
 * be used in any order. Both keep the database spelling with underscores, which differs from the
 * C# member names. Each name is written out separately in both classes, so renaming a column means
 * changing the constant and the matching method string together.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.EquipmentServiceBilledRecurring
{
	/// <summary>
	/// Constants suit places that need a compile-time value, such as attribute arguments or switch
	/// cases. SchemaName cannot serve there because its members are instance methods.
	/// </summary>
	public class SchemaDef
	{

/// <summary>
/// The table or view name is given bare, without schema prefix or brackets. The same text is
/// hard-coded again in every SchemaName method.
/// </summary>
public const string TableOrViewName = "EquipmentServiceBilledRecurring";
public const string FdGUID = "GUID";
public const string FdOrganizationGUID = "OrganizationGUID";
public const string FdEquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
public const string FdBilledHistoryGUID = "BilledHistoryGUID";
/// <summary>
/// From here on, many constant names drop the underscores of the column names: FdRecurringCharge
/// holds "Recurring_Charge". The C# name therefore cannot be used as the column text.
/// </summary>
public const string FdRecurringCharge = "Recurring_Charge";
public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
public const string FdBillFromDate = "Bill_From_Date";
public const string FdBillToDate = "Bill_To_Date";
public const string FdIsAutomaticAdjustment = "Is_Automatic_Adjustment";
public const string FdBilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
public const string FdEquipmentorServiceDescription = "Equipment_or_Service_Description";
public const string FdPartName = "Part_Name";
public const string FdEquipmentorServiceType = "Equipment_or_Service_Type";
public const string FdIsServiceType = "Is_Service_Type";
public const string FdInstallDate = "Install_Date";
public const string FdSiteName = "Site_Name";
public const string FdSiteCode = "Site_Code";
/// <summary>
/// Each column ending in GUID, like SiteGUID, has no underscores. Multi-word columns that don't end
/// in GUID separate their words with underscores.
/// </summary>
public const string FdSiteGUID = "SiteGUID";
public const string FdSerialNumber = "Serial_Number";
public const string FdQuantity = "Quantity";
public const string FdOrderorTroubleNumber = "Order_or_Trouble_Number";
public const string FdAlternateOrderNumber = "Alternate_Order_Number";
public const string FdBuildingName = "Building_Name";
public const string FdOrganizationName = "Organization_Name";
public const string FdOrganizationPath = "Organization_Path";
public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
public const string FdItemNumberorName = "Item_Number_or_Name";
public const string FdItemType = "Item_Type";
public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
public const string FdIsChargeReimbursable = "Is_Charge_Reimbursable";
public const string FdTypeofServiceID = "Type_of_Service_ID";
public const string FdVendorName = "Vendor_Name";
public const string FdLocation = "Location";
public const string FdUnitCost = "Unit_Cost";
		/// <summary>
		/// The parameterless constructor does nothing. Every member is const and so belongs to the
		/// type, and callers reach them as SchemaDef.FdGUID without an instance.
		/// </summary>
		public SchemaDef()
		{
		}
	}

	/// <summary>
	/// Every method here is an instance method, so a caller needs a SchemaName object before asking
	/// for a name. The class has no fields, so one instance can be shared freely.
	/// </summary>
	public class SchemaName
	{

/// <summary>
/// Returns the same text as SchemaDef.TableOrViewName. It takes no flag because there is nothing to
/// qualify.
/// </summary>
public string TableOrViewName()
{
    return "EquipmentServiceBilledRecurring";
}
/// <summary>
/// With the default false this returns "GUID"; with true it returns
/// "EquipmentServiceBilledRecurring.GUID". The dotted form tells this table's GUID apart from a
/// same-named column of another table in one query.
/// </summary>
public string FnGUID(bool includeTableName = false)
{
    string fieldName = "GUID";
    // The prefix is added only when asked. The default result fits single-table statements and the
    // qualified one fits statements that name several tables.
    if(includeTableName)
    {
        // Plain concatenation with a dot; neither the table part nor the column part is quoted or
        // bracketed.
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnOrganizationGUID(bool includeTableName = false)
{
    string fieldName = "OrganizationGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnEquipmentServiceAssignedItemGUID(bool includeTableName = false)
{
    string fieldName = "EquipmentServiceAssignedItemGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnBilledHistoryGUID(bool includeTableName = false)
{
    string fieldName = "BilledHistoryGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
/// <summary>
/// Like every Fn method here, this repeats the column text of the matching SchemaDef constant:
/// FnRecurringCharge(true) gives "EquipmentServiceBilledRecurring.Recurring_Charge".
/// </summary>
public string FnRecurringCharge(bool includeTableName = false)
{
    string fieldName = "Recurring_Charge";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnMissionFundedRecurringCharge(bool includeTableName = false)
{
    string fieldName = "Mission_Funded_Recurring_Charge";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnBillFromDate(bool includeTableName = false)
{
    string fieldName = "Bill_From_Date";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnBillToDate(bool includeTableName = false)
{
    string fieldName = "Bill_To_Date";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnIsAutomaticAdjustment(bool includeTableName = false)
{
    string fieldName = "Is_Automatic_Adjustment";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnBilledAssignmentAccountGUID(bool includeTableName = false)
{
    string fieldName = "BilledAssignmentAccountGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
/// <summary>
/// FnEquipmentorServiceName(false) gives "Equipment_or_Service_Name". The method name keeps the
/// lower-case "or" of the constant FdEquipmentorServiceName.
/// </summary>
public string FnEquipmentorServiceName(bool includeTableName = false)
{
    string fieldName = "Equipment_or_Service_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnEquipmentorServiceDescription(bool includeTableName = false)
{
    string fieldName = "Equipment_or_Service_Description";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnPartName(bool includeTableName = false)
{
    string fieldName = "Part_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnEquipmentorServiceType(bool includeTableName = false)
{
    string fieldName = "Equipment_or_Service_Type";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnIsServiceType(bool includeTableName = false)
{
    string fieldName = "Is_Service_Type";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnInstallDate(bool includeTableName = false)
{
    string fieldName = "Install_Date";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnSiteName(bool includeTableName = false)
{
    string fieldName = "Site_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnSiteCode(bool includeTableName = false)
{
    string fieldName = "Site_Code";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnSiteGUID(bool includeTableName = false)
{
    string fieldName = "SiteGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnSerialNumber(bool includeTableName = false)
{
    string fieldName = "Serial_Number";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnQuantity(bool includeTableName = false)
{
    string fieldName = "Quantity";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnOrderorTroubleNumber(bool includeTableName = false)
{
    string fieldName = "Order_or_Trouble_Number";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnAlternateOrderNumber(bool includeTableName = false)
{
    string fieldName = "Alternate_Order_Number";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnBuildingName(bool includeTableName = false)
{
    string fieldName = "Building_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnOrganizationName(bool includeTableName = false)
{
    string fieldName = "Organization_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnOrganizationPath(bool includeTableName = false)
{
    string fieldName = "Organization_Path";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnOrganizationAbbreviation(bool includeTableName = false)
{
    string fieldName = "Organization_Abbreviation";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnItemNumberorName(bool includeTableName = false)
{
    string fieldName = "Item_Number_or_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnItemType(bool includeTableName = false)
{
    string fieldName = "Item_Type";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnTypeOfServiceGUID(bool includeTableName = false)
{
    string fieldName = "TypeOfServiceGUID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnIsChargeReimbursable(bool includeTableName = false)
{
    string fieldName = "Is_Charge_Reimbursable";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
/// <summary>
/// FnTypeofServiceID and FnTypeOfServiceGUID differ in case as well as suffix. This one returns
/// "Type_of_Service_ID", while the other returns "TypeOfServiceGUID" with no underscores, so the
/// two columns follow different naming styles.
/// </summary>
public string FnTypeofServiceID(bool includeTableName = false)
{
    string fieldName = "Type_of_Service_ID";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnVendorName(bool includeTableName = false)
{
    string fieldName = "Vendor_Name";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
public string FnLocation(bool includeTableName = false)
{
    string fieldName = "Location";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
/// <summary>
/// FnUnitCost pairs with SchemaDef.FdUnitCost. A column added to the table needs a new constant in
/// SchemaDef and a new method in this same shape.
/// </summary>
public string FnUnitCost(bool includeTableName = false)
{
    string fieldName = "Unit_Cost";
    if(includeTableName)
    {
        fieldName = "EquipmentServiceBilledRecurring." + fieldName;
    }
    return fieldName;
}
	}
}
