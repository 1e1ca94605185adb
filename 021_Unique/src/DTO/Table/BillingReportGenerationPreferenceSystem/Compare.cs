/*
 * Tests whether two BillingReportGenerationPreferenceSystem rows agree in GUID, AccountType and
 * every report flag, and returns false at the first difference. The checks mirror the
 * account-level Compare, except that AccountType takes the place of AccountGUID.
 */
namespace Unique.DTO.Table.BillingReportGenerationPreferenceSystem
{
    public  class Compare
    {
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (!(first.GUID == second.GUID)) return false;
			// Both arguments must be non-null, because each check reads a property of both.
			if (!(first.MailedReportPDFToFile == second.MailedReportPDFToFile)) return false;
			if (!(first.MailedReportPDFToPrinter == second.MailedReportPDFToPrinter)) return false;
			if (!(first.AccountSummaryXLS == second.AccountSummaryXLS)) return false;
			if (!(first.CallDetailXLS == second.CallDetailXLS)) return false;
			if (!(first.CallDetailTabDelimited == second.CallDetailTabDelimited)) return false;
			if (!(first.OneTimeChargesTabDelimited == second.OneTimeChargesTabDelimited)) return false;
			if (!(first.RecurringChargesTabDelimited == second.RecurringChargesTabDelimited)) return false;
			if (!(first.ReportToXml == second.ReportToXml)) return false;
			if (!(first.CombinedDetailXLS == second.CombinedDetailXLS)) return false;
			if (!(first.AccountType == second.AccountType)) return false;

			return true;
		}
	}
}
