/*
 * Describes the VendorInvoiceFileDetail view, whose rows hold a GUID, an import file GUID, an
 * invoice number and dates, a local path and file name, a template name, a status code, three
 * record counts, two estimated cost totals and an import date. SchemaDef exposes every column name
 * as a compile-time constant. SchemaName returns the same names at run time, with an optional
 * view-name prefix. DTOBasic carries one row, and Query inherits all of its behaviour from
 * CommonQuery with DTOBasic as the row type. Each column string is repeated in all three classes,
 * so they must be edited together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using COF_DTOBase = Unique.CoreBase.DTO.IDTOBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceFileDetail
{
    /// <summary>
    /// These are const fields, so their values are copied into every assembly that uses them at
    /// compile time. After a change, those callers must be rebuilt to see the new name.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = @"VendorInvoiceFileDetail";
		public const string FdGUID = @"GUID";
		public const string FdVendorInvoiceImportFileGUID = @"VendorInvoiceImportFileGUID";
		public const string FdInvoiceNumber = @"Invoice_Number";
		public const string FdInvoiceDate = @"Invoice_Date";
		public const string FdBillingRunCreationDate = @"Billing_Run_Creation_Date";
		public const string FdLocalFilePath = @"Local_File_Path";
		public const string FdFileName = @"File_Name";
		public const string FdTemplateName = @"Template_Name";
		public const string FdStatus = @"Status";
		public const string FdRecordUploadCount = @"Record_Upload_Count";
		public const string FdRecordImportCount = @"Record_Import_Count";
		public const string FdImportFailCount = @"Import_Fail_Count";
		public const string FdEstimatedTotalCost = @"Estimated_Total_Cost";
		public const string FdEstimatedForeignCurrencyTotalCost = @"Estimated_Foreign_Currency_Total_Cost";
		public const string FdImportDate = @"Import_Date";

    }

    /// <summary>
    /// Holds no state, and each call builds a new string, so one instance can be shared freely.
    /// With includeTableName false, every method returns exactly the matching SchemaDef constant.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return @"VendorInvoiceFileDetail";
        }

		/// <summary>
		/// FnGUID() returns GUID and FnGUID(true) returns VendorInvoiceFileDetail.GUID. The prefix
		/// is joined with a plain dot and no quoting, so a caller that needs quoted identifiers
		/// must add them itself.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
        {
            string pf = @"GUID";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnVendorInvoiceImportFileGUID(bool includeTableName = false)
        {
            string pf = @"VendorInvoiceImportFileGUID";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnInvoiceNumber(bool includeTableName = false)
        {
            string pf = @"Invoice_Number";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnInvoiceDate(bool includeTableName = false)
        {
            string pf = @"Invoice_Date";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnBillingRunCreationDate(bool includeTableName = false)
        {
            string pf = @"Billing_Run_Creation_Date";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnLocalFilePath(bool includeTableName = false)
        {
            string pf = @"Local_File_Path";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnFileName(bool includeTableName = false)
        {
            string pf = @"File_Name";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnTemplateName(bool includeTableName = false)
        {
            string pf = @"Template_Name";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnStatus(bool includeTableName = false)
        {
            string pf = @"Status";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		/// <summary>
		/// The three count methods follow the same rule; FnImportFailCount(true), for example,
		/// yields VendorInvoiceFileDetail.Import_Fail_Count.
		/// </summary>
		public string FnRecordUploadCount(bool includeTableName = false)
        {
            string pf = @"Record_Upload_Count";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnRecordImportCount(bool includeTableName = false)
        {
            string pf = @"Record_Import_Count";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnImportFailCount(bool includeTableName = false)
        {
            string pf = @"Import_Fail_Count";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnEstimatedTotalCost(bool includeTableName = false)
        {
            string pf = @"Estimated_Total_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnEstimatedForeignCurrencyTotalCost(bool includeTableName = false)
        {
            string pf = @"Estimated_Foreign_Currency_Total_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

		public string FnImportDate(bool includeTableName = false)
        {
            string pf = @"Import_Date";
            if (includeTableName)
            {
                pf = @"VendorInvoiceFileDetail" + @"." + pf;
            }
            return pf;
        }

    }

    /// <summary>
    /// Under NPoco's ExplicitColumns, only properties marked with its Column attribute are mapped,
    /// so a new property added without [Column] stays unmapped. TableName and TableOrView carry the
    /// same view name and must change together.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceFileDetail")]
    [TableName("VendorInvoiceFileDetail")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {

		/// <summary>
		/// GUID and VendorInvoiceImportFileGUID are non-nullable Guids, so both hold Guid.Empty on
		/// a new instance until they are assigned.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceImportFileGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceImportFileGUID")]
		public System.Guid VendorInvoiceImportFileGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")]
		[Unique.Lib.NPoco.Column("Invoice_Number")]
		public string InvoiceNumber {get;set;}
		/// <summary>
		/// InvoiceDate is non-nullable and starts at DateTime.MinValue. BillingRunCreationDate and
		/// ImportDate, declared further down, are nullable and start as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Date")]
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		public System.DateTime InvoiceDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Creation_Date")]
		[Unique.Lib.NPoco.Column("Billing_Run_Creation_Date")]
		public System.DateTime? BillingRunCreationDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Local_File_Path")]
		[Unique.Lib.NPoco.Column("Local_File_Path")]
		public string LocalFilePath {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("File_Name")]
		[Unique.Lib.NPoco.Column("File_Name")]
		public string FileName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Template_Name")]
		[Unique.Lib.NPoco.Column("Template_Name")]
		public string TemplateName {get;set;}
		/// <summary>
		/// Status and the three counts are nullable ints, so null stays distinct from 0. Code that
		/// sums or compares them must check HasValue or use GetValueOrDefault first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public int? Status {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Record_Upload_Count")]
		[Unique.Lib.NPoco.Column("Record_Upload_Count")]
		public int? RecordUploadCount {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Record_Import_Count")]
		[Unique.Lib.NPoco.Column("Record_Import_Count")]
		public int? RecordImportCount {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Import_Fail_Count")]
		[Unique.Lib.NPoco.Column("Import_Fail_Count")]
		public int? ImportFailCount {get;set;}
		/// <summary>
		/// Both estimated totals are decimal?. C# lifted arithmetic turns any sum that includes a
		/// null into null (null + 5m is null), so totalling across rows needs a null check.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Estimated_Total_Cost")]
		[Unique.Lib.NPoco.Column("Estimated_Total_Cost")]
		public decimal? EstimatedTotalCost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Estimated_Foreign_Currency_Total_Cost")]
		[Unique.Lib.NPoco.Column("Estimated_Foreign_Currency_Total_Cost")]
		public decimal? EstimatedForeignCurrencyTotalCost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Import_Date")]
		[Unique.Lib.NPoco.Column("Import_Date")]
		public System.DateTime? ImportDate {get;set;}

        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property is a value type, a nullable or a
        /// string, so the copy shares nothing mutable with its source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; all querying comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        

    }

}
