/*
 * Tests two billing report template rows for equality across every column. It returns false as
 * soon as one column differs and true only when all agree.
 */
namespace Unique.DTO.Table.BillingReportTemplate
{
	public class Compare
	{
		/// <summary>
		/// Neither argument may be null. GUID is checked first, so rows with different keys exit at
		/// once. The report name, heading and fiscal year strings compare ordinally and
		/// case-sensitively.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID)
				return false;
			if(first.ReportName != second.ReportName)
				return false;
			if(first.HeadingText != second.HeadingText)
				return false;
			if( !(first.ReportSelection == second.ReportSelection))
				return false;
			if(first.FiscalYear != second.FiscalYear)
				return false;
			// DateTime equality compares ticks only, so two dates with the same clock value but a
			// different Kind still match.
			if(first.StartBillingEndDate != second.StartBillingEndDate)
				return false;
			if(first.EndBillingEndDate != second.EndBillingEndDate)
				return false;
			if( !(first.ReportDetail == second.ReportDetail))
				return false;
			if( !(first.ExcludeZeroCost == second.ExcludeZeroCost))
				return false;
			if( !(first.ExcludeOfficial == second.ExcludeOfficial))
				return false;
			if( !(first.ExcludeUnofficial == second.ExcludeUnofficial))
				return false;
			if( !(first.ShowSeparateCallTypes == second.ShowSeparateCallTypes))
				return false;
			if( !(first.ShowSeparateVendorCharges == second.ShowSeparateVendorCharges))
				return false;
			if(first.BillingAccountGUID != second.BillingAccountGUID)
				return false;
			if(first.TCOGuid != second.TCOGuid)
				return false;
			if(first.OrganizationGUID != second.OrganizationGUID)
				return false;
			// The byte? values are widened to int? before comparing. Widening keeps both values
			// and nulls, so the outcome equals a direct byte? comparison.
			if( ((int?)first.OrganizationLimitScope) != ((int?)second.OrganizationLimitScope))
				return false;
			if(first.AccountCategoryGUID != second.AccountCategoryGUID)
				return false;
			if( !(first.MissionFunded == second.MissionFunded))
				return false;
			if(first.BilledHistoryGUID != second.BilledHistoryGUID)
				return false;
			if( ((int?)first.PortalGenerationOption) != ((int?)second.PortalGenerationOption))
				return false;
			return true;
		}
	}
}
