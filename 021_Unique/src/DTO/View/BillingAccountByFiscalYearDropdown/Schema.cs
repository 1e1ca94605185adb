/*
 * Describes the BillingAccountByFiscalYearDropdown view as column-name constants, SchemaName
 * methods that return those names with or without a view-name prefix, and DTOBasic, the row object
 * mapped to the same four columns. Query adds nothing to CommonQuery<DTOBasic>, which supplies all
 * query behaviour for these rows.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco; 

namespace Unique.DTO.View.BillingAccountByFiscalYearDropdown
{
	/// <summary>
	/// Holds the same strings that SchemaName returns unprefixed. The two must be kept in step by
	/// hand whenever a column changes.
	/// </summary>
	public class SchemaDef
{
	public const string TableOrViewName = "BillingAccountByFiscalYearDropdown";
	public const string FdGUID = "GUID";
	public const string FdFiscalYearGUID = "FiscalYearGUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdFiscalYearName = "Fiscal_Year_Name";
}

	public class SchemaName
	{
		public string TableOrViewName()
		{
		    return "BillingAccountByFiscalYearDropdown";
    	}
		
		public string FnGUID(bool includeTableName = false)
		{
			var dataField = "GUID";
				
			if (includeTableName)
				dataField = "BillingAccountByFiscalYearDropdown." + dataField;

			return dataField;
		}

		
		/// <summary>
		/// FnFiscalYearGUID(true) yields "BillingAccountByFiscalYearDropdown.FiscalYearGUID";
		/// without the flag it yields only "FiscalYearGUID".
		/// </summary>
		public string FnFiscalYearGUID(bool includeTableName = false)
		{
			var dataField = "FiscalYearGUID";
				
			if (includeTableName)
				dataField = "BillingAccountByFiscalYearDropdown." + dataField;

			return dataField;
		}

		
		public string FnAccountNumber(bool includeTableName = false)
		{
			var dataField = "Account_Number";
				
			if (includeTableName)
				dataField = "BillingAccountByFiscalYearDropdown." + dataField;

			return dataField;
		}

		
		public string FnFiscalYearName(bool includeTableName = false)
		{
			var dataField = "Fiscal_Year_Name";
				
			if (includeTableName)
				dataField = "BillingAccountByFiscalYearDropdown." + dataField;

			return dataField;
		}

	}
		
	[Serializable]
	[TableOrView("BillingAccountByFiscalYearDropdown")]
	[Unique.Lib.NPoco.TableName("BillingAccountByFiscalYearDropdown")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
 
		
        /// <summary>
        /// Nullable while GUID is not, so a null FiscalYearGUID in the view maps to null on this
        /// property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FiscalYearGUID")]
        [Unique.Lib.NPoco.Column("FiscalYearGUID")]
        public Guid? FiscalYearGUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        public string FiscalYearName { get; set; }
 
        /// <summary>
        /// Makes a shallow copy via MemberwiseClone. With only Guid, Guid? and string properties,
        /// the copy is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
	public class Query : CommonQuery<DTOBasic> 
	{}
}
