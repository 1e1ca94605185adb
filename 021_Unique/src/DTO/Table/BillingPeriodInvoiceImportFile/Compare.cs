/*
 * Decides whether two BillingPeriodInvoiceImportFile records hold the same values, checking all
 * fourteen properties of DTOBasic one by one and returning false at the first difference.
 */
namespace Unique.DTO.Table.BillingPeriodInvoiceImportFile
{
	public class Compare
	{
    /// <summary>
    /// Strings compare by content and case, and decimals compare by value, so 1.0 matches 1.00.
    /// Nullable fields count two nulls as equal and a null against a value as different. A null
    /// argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.BillingPeriodVendorInvoiceGUID != second.BillingPeriodVendorInvoiceGUID) return false;
			if (first.LocalFilePath != second.LocalFilePath) return false;
			if (first.FileName != second.FileName) return false;
			if (first.VendorMediaImportTemplateGUID != second.VendorMediaImportTemplateGUID) return false;
			if (first.TemplateName != second.TemplateName) return false;
			if (first.ImportDate != second.ImportDate) return false;
			if (first.RecordUploadCount != second.RecordUploadCount) return false;
			if (first.RecordImportCount != second.RecordImportCount) return false;
			if (first.ImportFailCount != second.ImportFailCount) return false;
			if (first.EstimatedTotalCost != second.EstimatedTotalCost) return false;
			if (first.EstimatedForeignCurrencyTotalCost != second.EstimatedForeignCurrencyTotalCost) return false;
			if (first.UploadedImportFile != second.UploadedImportFile) return false;
			if (first.VendorInvoiceRawFile != second.VendorInvoiceRawFile) return false;
			return true;
		}
	}
}
