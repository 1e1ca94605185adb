/*
 * Picks which billing report is produced; the values 0 to 9 run in order with SmartReport last at
 * 9, held in a short.
 */
namespace Unique.DTO.Table.BillingReportTemplate
{
	public enum ReportSelection : short
	{
		Charge_Summary = 0,
		Charge_Summary_By_Extension = 1,
		Revenue = 2,
		Charge_Summary_By_Organization = 3,
		Charge_Summary_By_Org_And_Extension = 4,
		Charge_Summary_By_Accounts_Top_Organization = 5,
		Charge_Summary_By_Rollup_Organization_And_Account = 6,
		Charge_Summary_By_Rollup_Organization = 7,
		Charge_Summary_By_Rollup_Org_And_Extension = 8,
		SmartReport = 9,
	}
}
