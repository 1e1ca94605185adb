/*
 * Tells whether two AssociatedFilters rows hold the same value in every mapped column, GUID
 * included, and returns false at the first column that differs.
 */
namespace Unique.DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters
{
    public  class Compare
    {
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (!(first.GUID == second.GUID)) return false;
			if (!(first.BillingPeriodInvoiceImportFileGUID == second.BillingPeriodInvoiceImportFileGUID)) return false;
			if (!(first.FilterType == second.FilterType)) return false;
			if (!(first.AssociatedGUID == second.AssociatedGUID)) return false;

			return true;
		}
	}
}
