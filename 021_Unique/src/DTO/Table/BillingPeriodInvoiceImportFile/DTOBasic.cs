/*
 * Maps one row of the BillingPeriodInvoiceImportFile table to a serializable object, with GUID as
 * the primary key. Each property carries two column attributes with the same name: the NPoco ones
 * drive reading and writing through that library, and the Reflection ones serve the project's own
 * reflection helpers, so a renamed column must be changed in both. Compare.IsMatch checks these
 * same fields, and the SchemaName class returns the same column texts.
 */
using System;
using System.Data.Common;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using System.Security.Cryptography;
namespace Unique.DTO.Table.BillingPeriodInvoiceImportFile
{
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("BillingPeriodInvoiceImportFile")]
    [TableName("BillingPeriodInvoiceImportFile")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
		public	Guid		GUID		{ get; set; } 

		/// <summary>
		/// Not nullable, unlike VendorMediaImportTemplateGUID, so a new object holds Guid.Empty
		/// until this is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("BillingPeriodVendorInvoiceGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodVendorInvoiceGUID")]
		public	Guid		BillingPeriodVendorInvoiceGUID		{ get; set; } 

		[Unique.Lib.NPoco.Column("Local_File_Path")]
        [Unique.Utilities.DTO.Reflection.Column("Local_File_Path")]
		public	string		LocalFilePath		{ get; set; } 

		[Unique.Lib.NPoco.Column("File_Name")]
        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
		public	string		FileName		{ get; set; } 

		[Unique.Lib.NPoco.Column("VendorMediaImportTemplateGUID")]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportTemplateGUID")]
		public	Guid?		VendorMediaImportTemplateGUID		{ get; set; } 

		[Unique.Lib.NPoco.Column("Template_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
		public	string		TemplateName		{ get; set; } 

		[Unique.Lib.NPoco.Column("Import_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Import_Date")]
		public	DateTime?		ImportDate		{ get; set; } 

		[Unique.Lib.NPoco.Column("Record_Upload_Count")]
        [Unique.Utilities.DTO.Reflection.Column("Record_Upload_Count")]
		public	int?		RecordUploadCount		{ get; set; } 

		[Unique.Lib.NPoco.Column("Record_Import_Count")]
        [Unique.Utilities.DTO.Reflection.Column("Record_Import_Count")]
		public	int?		RecordImportCount		{ get; set; } 

		[Unique.Lib.NPoco.Column("Import_Fail_Count")]
        [Unique.Utilities.DTO.Reflection.Column("Import_Fail_Count")]
		public	int?		ImportFailCount		{ get; set; } 

		[Unique.Lib.NPoco.Column("Estimated_Total_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Estimated_Total_Cost")]
		public	decimal?		EstimatedTotalCost		{ get; set; } 

		[Unique.Lib.NPoco.Column("Estimated_Foreign_Currency_Total_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Estimated_Foreign_Currency_Total_Cost")]
		public	decimal?		EstimatedForeignCurrencyTotalCost		{ get; set; } 

		/// <summary>
		/// A plain bool, so a new object starts as false.
		/// </summary>
		[Unique.Lib.NPoco.Column("Uploaded_Import_File")]
        [Unique.Utilities.DTO.Reflection.Column("Uploaded_Import_File")]
		public	bool		UploadedImportFile		{ get; set; } 

		[Unique.Lib.NPoco.Column("Vendor_Invoice_Raw_File")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Invoice_Raw_File")]
		public	string		VendorInvoiceRawFile		{ get; set; } 


	/// <summary>
	/// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value type
	/// or an immutable string, so nothing in the copy can be changed through the original.
	/// </summary>
	public 	DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

    }
}
