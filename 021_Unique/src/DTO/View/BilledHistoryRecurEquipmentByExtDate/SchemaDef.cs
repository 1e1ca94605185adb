/*
 * Lists the BilledHistoryRecurEquipmentByExtDate view name and its column names as constants; they
 * match the Column attributes on DTOBasic in this namespace, with Recurring_Charge where the
 * one-time view has One_Time_Charge.
 */
namespace Unique.DTO.View.BilledHistoryRecurEquipmentByExtDate
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BilledHistoryRecurEquipmentByExtDate";
		public const string FdGUID = "GUID";
		public const string FdExtension = "Extension";
		public const string FdBillFromDate = "Bill_From_Date";
		public const string FdBillToDate = "Bill_To_Date";
		public const string FdEquipmentName = "Equipment_Name";
		public const string FdQuantity = "Quantity";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdRecurringCharge = "Recurring_Charge";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
	}
}
