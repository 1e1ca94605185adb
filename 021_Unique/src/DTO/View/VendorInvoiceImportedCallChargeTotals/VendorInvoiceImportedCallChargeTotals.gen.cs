/*
 * Describes the VendorInvoiceImportedCallChargeTotals view, whose rows pair a vendor invoice GUID
 * with a record total and two cost totals. SchemaDef holds the column names as constants, and
 * SchemaName returns them with an optional view prefix. DTOBasic maps one row through paired
 * column attributes, and Query takes all of its behaviour from CommonQuery typed to DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using COF_DTOBase = Unique.CoreBase.DTO.IDTOBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceImportedCallChargeTotals
{
    public class SchemaDef
    {
		public const string TableOrViewName = @"VendorInvoiceImportedCallChargeTotals";
		public const string FdVendorInvoiceGUID = @"VendorInvoiceGUID";
		public const string FdTotalRecords = @"Total_Records";
		public const string FdTotalCost = @"Total_Cost";
		public const string FdTotalForeignCurrencyCost = @"Total_Foreign_Currency_Cost";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return @"VendorInvoiceImportedCallChargeTotals";
        }

		/// <summary>
		/// FnVendorInvoiceGUID(true) returns
		/// VendorInvoiceImportedCallChargeTotals.VendorInvoiceGUID, and false returns
		/// VendorInvoiceGUID unchanged. The other methods follow the same two forms.
		/// </summary>
		public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            string pf = @"VendorInvoiceGUID";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallChargeTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalRecords(bool includeTableName = false)
        {
            string pf = @"Total_Records";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallChargeTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalCost(bool includeTableName = false)
        {
            string pf = @"Total_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallChargeTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalForeignCurrencyCost(bool includeTableName = false)
        {
            string pf = @"Total_Foreign_Currency_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallChargeTotals" + @"." + pf;
            }
            return pf;
        }

    }

    /// <summary>
    /// Each property's two attributes name the same column, and that name must match the SchemaDef
    /// constant and the SchemaName method.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceImportedCallChargeTotals")]
    [TableName("VendorInvoiceImportedCallChargeTotals")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		public System.Guid VendorInvoiceGUID {get;set;}
		/// <summary>
		/// TotalRecords is int? and both costs are decimal?, so a row can carry null in place of a
		/// figure. Null propagates through arithmetic, so null + 5m is null, and sums need
		/// GetValueOrDefault.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Records")]
		[Unique.Lib.NPoco.Column("Total_Records")]
		public int? TotalRecords {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
		[Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal? TotalCost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost {get;set;}

        /// <summary>
        /// Shallow copy; all properties are value types or strings, so the copy can be edited
        /// without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
        

    }

}
