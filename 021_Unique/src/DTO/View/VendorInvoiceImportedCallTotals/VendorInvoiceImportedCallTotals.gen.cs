/*
 * Describes the VendorInvoiceImportedCallTotals view, whose rows pair a vendor invoice GUID with
 * call, duration and cost totals. SchemaDef lists the column names as constants, SchemaName
 * returns the same names with or without a view-name prefix, and DTOBasic maps one row by those
 * names. Query adds nothing and inherits everything from CommonQuery typed to DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using COF_DTOBase = Unique.CoreBase.DTO.IDTOBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceImportedCallTotals
{
    public class SchemaDef
    {
		public const string TableOrViewName = @"VendorInvoiceImportedCallTotals";
		public const string FdVendorInvoiceGUID = @"VendorInvoiceGUID";
		public const string FdTotalCalls = @"Total_Calls";
		public const string FdTotalDuration = @"Total_Duration";
		public const string FdTotalCost = @"Total_Cost";
		public const string FdTotalForeignCurrencyCost = @"Total_Foreign_Currency_Cost";

    }

    /// <summary>
    /// Holds no state. Every method returns the bare column name, or the view name, a dot and the
    /// column when includeTableName is true; FnTotalDuration(true), for example, returns
    /// VendorInvoiceImportedCallTotals.Total_Duration.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return @"VendorInvoiceImportedCallTotals";
        }

		public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            string pf = @"VendorInvoiceGUID";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalCalls(bool includeTableName = false)
        {
            string pf = @"Total_Calls";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalDuration(bool includeTableName = false)
        {
            string pf = @"Total_Duration";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalCost(bool includeTableName = false)
        {
            string pf = @"Total_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallTotals" + @"." + pf;
            }
            return pf;
        }

		public string FnTotalForeignCurrencyCost(bool includeTableName = false)
        {
            string pf = @"Total_Foreign_Currency_Cost";
            if (includeTableName)
            {
                pf = @"VendorInvoiceImportedCallTotals" + @"." + pf;
            }
            return pf;
        }

    }

    /// <summary>
    /// A column rename must change the SchemaDef constant, the SchemaName method and both
    /// attributes on the property, because each holds its own copy of the string.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceImportedCallTotals")]
    [TableName("VendorInvoiceImportedCallTotals")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		public System.Guid VendorInvoiceGUID {get;set;}
		/// <summary>
		/// TotalCalls and TotalDuration are int?, so they hold at most 2,147,483,647, and null
		/// stays distinct from 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Calls")]
		[Unique.Lib.NPoco.Column("Total_Calls")]
		public int? TotalCalls {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Duration")]
		[Unique.Lib.NPoco.Column("Total_Duration")]
		public int? TotalDuration {get;set;}
		/// <summary>
		/// Both cost totals are decimal?. Adding a null to a number gives null, so code that
		/// combines them across invoices must treat null explicitly.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
		[Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal? TotalCost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost {get;set;}

        /// <summary>
        /// Shallow copy through MemberwiseClone; with only value types and strings as properties,
        /// the copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; its behaviour is CommonQuery's, fixed to DTOBasic rows.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        

    }

}
