/*
 * Gives the BilledInventoryDetail view's name and each of its column names as compile-time string
 * constants, so query code can name columns through symbols instead of repeating literals. Each Fd
 * constant's value is the column name exactly as stored, with its underscores and casing, while
 * the constant name drops the underscores.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco; 

namespace Unique.DTO.View.BilledInventoryDetail
{
	/// <summary>
	/// Holds only const members, so nobody needs an instance to read them. Referencing assemblies
	/// copy these strings into their own compiled code at build time, so if a value changes here,
	/// those callers must be rebuilt too.
	/// </summary>
	public class SchemaDef
{
	public const string TableOrViewName = "BilledInventoryDetail";
	public const string FdGUID = "GUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdBillingAccountGUID = "BillingAccountGUID";
	public const string FdFiscalMonth = "Fiscal_Month";
	public const string FdFiscalYear = "Fiscal_Year";
	public const string FdOrganizationGUID = "OrganizationGUID";
	public const string FdEquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
	public const string FdBilledHistoryGUID = "BilledHistoryGUID";
	/// <summary>
	/// The four charge columns are separate: one-time and recurring charges each have a plain
	/// column and a mission-funded column, so a query that wants both kinds must select both names.
	/// </summary>
	public const string FdOneTimeCharge = "One_Time_Charge";
	public const string FdMissionFundedOneTimeCharge = "Mission_Funded_One_Time_Charge";
	public const string FdRecurringCharge = "Recurring_Charge";
	public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
	public const string FdBillFromDateForRecurringCharge = "Bill_From_Date_For_Recurring_Charge";
	public const string FdBillToDateForRecurringCharge = "Bill_To_Date_For_Recurring_Charge";
	public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
	public const string FdEquipmentorServiceDescription = "Equipment_or_Service_Description";
	public const string FdPartName = "Part_Name";
	public const string FdEquipmentorServiceType = "Equipment_or_Service_Type";
	public const string FdIsServiceType = "Is_Service_Type";
	public const string FdInstallDate = "Install_Date";
	public const string FdSiteName = "Site_Name";
	public const string FdSiteCode = "Site_Code";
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
	/// <summary>
	/// TypeOfServiceGUID and Type_of_Service_ID are two distinct columns whose constant names
	/// differ only in the case of "Of". Picking the wrong one still compiles without any error.
	/// </summary>
	public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
	public const string FdTypeofServiceID = "Type_of_Service_ID";
	public const string FdVendorName = "Vendor_Name";
	public const string FdLocation = "Location";
	public const string FdIsAutomaticAdjustment = "Is_Automatic_Adjustment";
	public const string FdIsChargeReimbursable = "Is_Charge_Reimbursable";
}
}
