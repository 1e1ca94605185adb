/*
 * Column-name constants for the BilledHistoryRecurringByExtension view, spelled as in the database
 * and matching the Column attributes on this namespace's DTOBasic.
 */
namespace Unique.DTO.View.BilledHistoryRecurringByExtension
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BilledHistoryRecurringByExtension";
		public const string FdGUID = "GUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdRecurringCharge = "Recurring_Charge";
		public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
	}
}
