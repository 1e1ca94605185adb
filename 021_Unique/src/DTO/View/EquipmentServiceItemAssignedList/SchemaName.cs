/*
 * Returns the column names of EquipmentServiceItemAssignedList as strings, one method per column,
 * each of which can be qualified with the object name. Every Fn method starts from the bare column
 * name. Only when includeTableName is true does it replace that name with
 * "EquipmentServiceItemAssignedList." followed by the name. The prefix is written out in each
 * method rather than taken from TableOrViewName, so the name is spelled out once per method.
 */
namespace Unique.DTO.View.EquipmentServiceItemAssignedList
{
public class SchemaName
{
/// <summary>
/// Return the name of the table on view
/// </summary>
public string TableOrViewName()
{
    // Returned as a literal. The Fn methods below repeat the same literal in their prefix, so a
    // rename touches each of them.
    return "EquipmentServiceItemAssignedList";
}
/// <summary>
/// FnEquipmentServiceTypeGUID() returns "EquipmentServiceTypeGUID"; with true it returns
/// "EquipmentServiceItemAssignedList.EquipmentServiceTypeGUID".
/// </summary>
public string FnEquipmentServiceTypeGUID(bool includeTableName = false)
{
    var val = "EquipmentServiceTypeGUID";
    // The check runs after val holds the bare name, so the prefix wraps that name and is applied
    // at most once.
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Underscores stay in the column name: FnInventoryPolicy(true) returns
/// "EquipmentServiceItemAssignedList.Inventory_Policy".
/// </summary>
public string FnInventoryPolicy(bool includeTableName = false)
{
    var val = "Inventory_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnReturnPolicy(bool includeTableName = false)
{
    var val = "Return_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnIsServiceType(bool includeTableName = false)
{
    var val = "Is_Service_Type";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// FnAllowCostAdjustment(true) returns "EquipmentServiceItemAssignedList.Allow_Cost_Adjustment".
/// </summary>
public string FnAllowCostAdjustment(bool includeTableName = false)
{
    var val = "Allow_Cost_Adjustment";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// One_Time_Cost and the cost names after it keep their underscores, even though the method names
/// drop them.
/// </summary>
public string FnOneTimeCost(bool includeTableName = false)
{
    var val = "One_Time_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnRecurringCost(bool includeTableName = false)
{
    var val = "Recurring_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Total_One_Time_Cost is a separate column from One_Time_Cost, and each has its own method.
/// </summary>
public string FnTotalOneTimeCost(bool includeTableName = false)
{
    var val = "Total_One_Time_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnTotalRecurringCost(bool includeTableName = false)
{
    var val = "Total_Recurring_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// EquipmentServiceMainGUID is a distinct column from EquipmentServiceItemGUID further down, and
/// each has its own method.
/// </summary>
public string FnEquipmentServiceMainGUID(bool includeTableName = false)
{
    var val = "EquipmentServiceMainGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnPartNameGUID(bool includeTableName = false)
{
    var val = "PartNameGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnSiteGUID(bool includeTableName = false)
{
    var val = "SiteGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnBilledHistoryGUID(bool includeTableName = false)
{
    var val = "BilledHistoryGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// FnLastRecurringBillDate(true) gives "EquipmentServiceItemAssignedList.Last_Recurring_Bill_Date".
/// </summary>
public string FnLastRecurringBillDate(bool includeTableName = false)
{
    var val = "Last_Recurring_Bill_Date";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnTypeOfServiceGUID(bool includeTableName = false)
{
    var val = "TypeOfServiceGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Names with a Default prefix are separate columns beside their plain counterparts, e.g.
/// DefaultTypeOfServiceGUID beside TypeOfServiceGUID.
/// </summary>
public string FnDefaultTypeOfServiceGUID(bool includeTableName = false)
{
    var val = "DefaultTypeOfServiceGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Its Default counterpart, "Default_Zero_Cost_Billing_Policy", comes from
/// FnDefaultZeroCostBillingPolicy.
/// </summary>
public string FnZeroCostBillingPolicy(bool includeTableName = false)
{
    var val = "Zero_Cost_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnDefaultZeroCostBillingPolicy(bool includeTableName = false)
{
    var val = "Default_Zero_Cost_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnVendorImportChargeBillingPolicy(bool includeTableName = false)
{
    var val = "Vendor_Import_Charge_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnSystemChargeBillingPolicy(bool includeTableName = false)
{
    var val = "System_Charge_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// This is the longest name returned here. Qualified, it becomes
/// "EquipmentServiceItemAssignedList.Default_Vendor_Import_Charge_Billing_Policy", with no length
/// check or truncation applied.
/// </summary>
public string FnDefaultVendorImportChargeBillingPolicy(bool includeTableName = false)
{
    var val = "Default_Vendor_Import_Charge_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnDefaultSystemChargeBillingPolicy(bool includeTableName = false)
{
    var val = "Default_System_Charge_Billing_Policy";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnSerialNumber(bool includeTableName = false)
{
    var val = "Serial_Number";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnPropertyIdentifier(bool includeTableName = false)
{
    var val = "Property_Identifier";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// GUID sits among the other columns rather than first; FnGUID(true) returns
/// "EquipmentServiceItemAssignedList.GUID".
/// </summary>
public string FnGUID(bool includeTableName = false)
{
    var val = "GUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnBilledAssignmentGUID(bool includeTableName = false)
{
    var val = "BilledAssignmentGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Returns "EquipmentServiceItemGUID", not EquipmentServiceMainGUID; the two names differ only in
/// their middle word.
/// </summary>
public string FnEquipmentServiceItemGUID(bool includeTableName = false)
{
    var val = "EquipmentServiceItemGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// The numeral is joined by an underscore in the column name but not in the method name:
/// FnItemMiscellaneous1() returns "Item_Miscellaneous_1".
/// </summary>
public string FnItemMiscellaneous1(bool includeTableName = false)
{
    var val = "Item_Miscellaneous_1";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnItemMiscellaneous2(bool includeTableName = false)
{
    var val = "Item_Miscellaneous_2";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnItemMiscellaneous3(bool includeTableName = false)
{
    var val = "Item_Miscellaneous_3";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnItemMiscellaneous4(bool includeTableName = false)
{
    var val = "Item_Miscellaneous_4";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Item_Miscellaneous_5 is the last of five numbered columns, 1 through 5, each with its own
/// method.
/// </summary>
public string FnItemMiscellaneous5(bool includeTableName = false)
{
    var val = "Item_Miscellaneous_5";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Install_Date and Delete_Date follow the same underscore rule: FnDeleteDate(true) returns
/// "EquipmentServiceItemAssignedList.Delete_Date".
/// </summary>
public string FnInstallDate(bool includeTableName = false)
{
    var val = "Install_Date";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnDeleteDate(bool includeTableName = false)
{
    var val = "Delete_Date";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Adjusted_One_Time_Cost and Adjusted_Recurring_Cost are distinct columns from One_Time_Cost and
/// Recurring_Cost.
/// </summary>
public string FnAdjustedOneTimeCost(bool includeTableName = false)
{
    var val = "Adjusted_One_Time_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnAdjustedRecurringCost(bool includeTableName = false)
{
    var val = "Adjusted_Recurring_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Quantity has no underscore, so it reads the same as the method suffix: "Quantity", or
/// "EquipmentServiceItemAssignedList.Quantity" when qualified.
/// </summary>
public string FnQuantity(bool includeTableName = false)
{
    var val = "Quantity";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnTechnicianGUID(bool includeTableName = false)
{
    var val = "TechnicianGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// FnLocation() returns "Location" unchanged; only the optional prefix alters it.
/// </summary>
public string FnLocation(bool includeTableName = false)
{
    var val = "Location";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnWorkOrderGUID(bool includeTableName = false)
{
    var val = "WorkOrderGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// WorkPackageGUID is also a column name in WorkProjectRMApprovalAssoc; with true, this one returns
/// "EquipmentServiceItemAssignedList.WorkPackageGUID".
/// </summary>
public string FnWorkPackageGUID(bool includeTableName = false)
{
    var val = "WorkPackageGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
public string FnVendorMediaImportProjectGUID(bool includeTableName = false)
{
    var val = "VendorMediaImportProjectGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// The column name keeps the shortened Prj exactly as written: "VendorMediaImportPrjFileGUID".
/// </summary>
public string FnVendorMediaImportPrjFileGUID(bool includeTableName = false)
{
    var val = "VendorMediaImportPrjFileGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// FnVendorMediaImportPrjGroupGUID(true) returns
/// "EquipmentServiceItemAssignedList.VendorMediaImportPrjGroupGUID".
/// </summary>
public string FnVendorMediaImportPrjGroupGUID(bool includeTableName = false)
{
    var val = "VendorMediaImportPrjGroupGUID";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// Notes is also a column name in WorkProjectRMApproval. The prefix added by includeTableName is
/// what separates "EquipmentServiceItemAssignedList.Notes" from "WorkProjectRMApproval.Notes".
/// </summary>
public string FnNotes(bool includeTableName = false)
{
    var val = "Notes";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// FnImportedForeignCurrencyOneTimeCost(true) returns
/// "EquipmentServiceItemAssignedList.Imported_Foreign_Currency_One_Time_Cost".
/// </summary>
public string FnImportedForeignCurrencyOneTimeCost(bool includeTableName = false)
{
    var val = "Imported_Foreign_Currency_One_Time_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
/// <summary>
/// The class has no fields, and like every other method here this one only builds and returns a
/// string, so any instance gives the same results.
/// </summary>
public string FnImportedForeignCurrencyRecurringCost(bool includeTableName = false)
{
    var val = "Imported_Foreign_Currency_Recurring_Cost";
    if (includeTableName)
        val = "EquipmentServiceItemAssignedList" + "." + val;
    return val;
}
}
}
