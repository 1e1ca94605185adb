/*
 * Tests whether two BillingReportGenerationPreferenceAccount rows agree in GUID, AccountGUID and
 * every nullable flag. The flags use lifted equality, so null matches only null: a row with
 * CallDetailXLS null does not match one where it is false.
 */
namespace Unique.DTO.Table.BillingReportGenerationPreferenceAccount
{
    public  class Compare
    {
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (!(first.GUID == second.GUID)) return false;
			if (!(first.MailedReportPDFToFile == second.MailedReportPDFToFile)) return false;
			if (!(first.MailedReportPDFToPrinter == second.MailedReportPDFToPrinter)) return false;
			if (!(first.AccountSummaryXLS == second.AccountSummaryXLS)) return false;
			if (!(first.CallDetailXLS == second.CallDetailXLS)) return false;
			if (!(first.CallDetailTabDelimited == second.CallDetailTabDelimited)) return false;
			if (!(first.OneTimeChargesTabDelimited == second.OneTimeChargesTabDelimited)) return false;
			if (!(first.RecurringChargesTabDelimited == second.RecurringChargesTabDelimited)) return false;
			if (!(first.ReportToXml == second.ReportToXml)) return false;
			if (!(first.CombinedDetailXLS == second.CombinedDetailXLS)) return false;
			// AccountGUID is compared as well, so identical flags on two different accounts never
			// count as a match.
			if (!(first.AccountGUID == second.AccountGUID)) return false;

			return true;
		}
	}
}
