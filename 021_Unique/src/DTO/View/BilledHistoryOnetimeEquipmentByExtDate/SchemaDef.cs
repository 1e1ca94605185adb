/*
 * Holds the view name and its column names as compile-time constants, so query code can refer to
 * columns of BilledHistoryOnetimeEquipmentByExtDate without retyping literals; each value is the
 * database spelling, with underscores.
 */
namespace Unique.DTO.View.BilledHistoryOnetimeEquipmentByExtDate
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BilledHistoryOnetimeEquipmentByExtDate";
		public const string FdGUID = "GUID";
		public const string FdExtension = "Extension";
		public const string FdBillFromDate = "Bill_From_Date";
		public const string FdBillToDate = "Bill_To_Date";
		public const string FdEquipmentName = "Equipment_Name";
		public const string FdQuantity = "Quantity";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdOneTimeCharge = "One_Time_Charge";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
	}
}
