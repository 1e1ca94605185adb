/*
 * Returns the BillingPeriodInvoiceImportFile table name and each of its column names as strings,
 * each optionally prefixed with the table name and a dot. This is the column-name type that Query
 * passes to InstanceTableQuery, and its texts match the Column attributes on DTOBasic, so a
 * renamed column must be changed in all three places.
 */
namespace Unique.DTO.Table.BillingPeriodInvoiceImportFile
{
	public class SchemaName
	{
	/// <summary>
	/// Returns the bare table name. The column methods repeat this literal as their prefix instead
	/// of calling this method.
	/// </summary>
	public	string  TableOrViewName()
		{
			return  "BillingPeriodInvoiceImportFile";
		}

		/// <summary>
		/// With includeTableName false the bare text comes back, e.g. "GUID". With true it becomes
		/// "BillingPeriodInvoiceImportFile.GUID", which tells it apart from another table's GUID in
		/// a join.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
		    var result = "GUID";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnBillingPeriodVendorInvoiceGUID(bool includeTableName = false)
		{
		    var result = "BillingPeriodVendorInvoiceGUID";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		/// <summary>
		/// Method names drop the underscores of the column text: FnLocalFilePath(true) returns
		/// "BillingPeriodInvoiceImportFile.Local_File_Path".
		/// </summary>
		public string FnLocalFilePath(bool includeTableName = false)
		{
		    var result = "Local_File_Path";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnFileName(bool includeTableName = false)
		{
		    var result = "File_Name";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnVendorMediaImportTemplateGUID(bool includeTableName = false)
		{
		    var result = "VendorMediaImportTemplateGUID";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnTemplateName(bool includeTableName = false)
		{
		    var result = "Template_Name";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnImportDate(bool includeTableName = false)
		{
		    var result = "Import_Date";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		/// <summary>
		/// The three count columns follow the same pattern; each method returns only the column
		/// name, never a value.
		/// </summary>
		public string FnRecordUploadCount(bool includeTableName = false)
		{
		    var result = "Record_Upload_Count";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnRecordImportCount(bool includeTableName = false)
		{
		    var result = "Record_Import_Count";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnImportFailCount(bool includeTableName = false)
		{
		    var result = "Import_Fail_Count";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		/// <summary>
		/// The plain and foreign-currency estimated totals are separate columns with separate
		/// methods.
		/// </summary>
		public string FnEstimatedTotalCost(bool includeTableName = false)
		{
		    var result = "Estimated_Total_Cost";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnEstimatedForeignCurrencyTotalCost(bool includeTableName = false)
		{
		    var result = "Estimated_Foreign_Currency_Total_Cost";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		public string FnUploadedImportFile(bool includeTableName = false)
		{
		    var result = "Uploaded_Import_File";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  

		/// <summary>
		/// Last column method. A new DTOBasic property needs a matching method here.
		/// </summary>
		public string FnVendorInvoiceRawFile(bool includeTableName = false)
		{
		    var result = "Vendor_Invoice_Raw_File";

		    if (includeTableName) result = "BillingPeriodInvoiceImportFile." + result;

		    return result;
		}  
	}
}
