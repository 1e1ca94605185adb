/*
 * Declares the BillingPeriodInvoiceImportFile table name and its column names as string constants,
 * so mapping attributes and queries share one spelling of each. Because they are const, their
 * values are copied into every assembly that uses them, and renaming a column takes effect there
 * only after those assemblies are rebuilt.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodInvoiceImportFile
{
	/// <summary>
	/// The schema definition of the basic data transfer object.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingPeriodInvoiceImportFile";
		public const string FdGUID = "GUID";
		public const string FdBillingPeriodVendorInvoiceGUID = "BillingPeriodVendorInvoiceGUID";
		/// <summary>
		/// Column names do not always match property style. FdLocalFilePath holds "Local_File_Path"
		/// with underscores, while key columns such as "BillingPeriodVendorInvoiceGUID" keep joined
		/// names.
		/// </summary>
		public const string FdLocalFilePath = "Local_File_Path";
		public const string FdFileName = "File_Name";
		public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
		public const string FdTemplateName = "Template_Name";
		public const string FdImportDate = "Import_Date";
		public const string FdRecordUploadCount = "Record_Upload_Count";
		public const string FdRecordImportCount = "Record_Import_Count";
		public const string FdImportFailCount = "Import_Fail_Count";
		public const string FdEstimatedTotalCost = "Estimated_Total_Cost";
		public const string FdEstimatedForeignCurrencyTotalCost = "Estimated_Foreign_Currency_Total_Cost";
		public const string FdUploadedImportFile = "Uploaded_Import_File";
		public const string FdVendorInvoiceRawFile = "Vendor_Invoice_Raw_File";
	}
}
