/*
 * Describes the BillingRunVendorCallTotals view. Each row holds call count and cost totals keyed
 * by billing run, with account, organization and customer-code text. SchemaDef holds the names as
 * constants. SchemaName returns them with an optional view prefix for building SQL text. DTOBasic
 * maps a row through NPoco and reflection attributes. Every column string is repeated in
 * SchemaDef, SchemaName and two attributes, so all of them have to change in step.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunVendorCallTotals
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingRunVendorCallTotals";

		public const string FdBillingRunGUID = "BillingRunGUID";

		public const string FdAccountNumber = "Account_Number";

		public const string FdOrganizationName = "Organization_Name";

		public const string FdCustomerCode = "Customer_Code";

		public const string FdTotalCalls = "Total_Calls";

		public const string FdTotalCost = "Total_Cost";

		public const string FdTotalForeignCurrencyCost = "Total_Foreign_Currency_Cost";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingRunVendorCallTotals";
		}

		public string FnBillingRunGUID(bool includeTableName = false)
		{
			string repl = "BillingRunGUID";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		public string FnAccountNumber(bool includeTableName = false)
		{
			string repl = "Account_Number";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		public string FnOrganizationName(bool includeTableName = false)
		{
			string repl = "Organization_Name";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		public string FnCustomerCode(bool includeTableName = false)
		{
			string repl = "Customer_Code";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		public string FnTotalCalls(bool includeTableName = false)
		{
			string repl = "Total_Calls";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		public string FnTotalCost(bool includeTableName = false)
		{
			string repl = "Total_Cost";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

		/// <summary>
		/// Returns "Total_Foreign_Currency_Cost", or
		/// "BillingRunVendorCallTotals.Total_Foreign_Currency_Cost" when includeTableName is true.
		/// The other Fn methods apply the same prefix rule.
		/// </summary>
		public string FnTotalForeignCurrencyCost(bool includeTableName = false)
		{
			string repl = "Total_Foreign_Currency_Cost";
			if(includeTableName)
				repl = "BillingRunVendorCallTotals." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillingRunVendorCallTotals")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillingRunVendorCallTotals")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		/// <summary>
		/// Declared non-nullable, unlike the totals, so code reading it needs no HasValue check.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"BillingRunGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BillingRunGUID")]
		public Guid BillingRunGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Account_Number")]
		public string AccountNumber
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Organization_Name")]
		public string OrganizationName
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Customer_Code")]
		[Unique.Utilities.DTO.Reflection.Column(@"Customer_Code")]
		public string CustomerCode
		{
			get;
			set;
		}


		/// <summary>
		/// The call count is int?, while the cost columns are decimal?. All three are nullable, so
		/// a null column value is distinct from a zero total.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Total_Calls")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Calls")]
		public int? TotalCalls
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Total_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Cost")]
		public decimal? TotalCost
		{
			get;
			set;
		}


		/// <summary>
		/// Held in its own column beside TotalCost, so the two amounts are never mixed in one
		/// field.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Total_Foreign_Currency_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Since every property is a value type or a
		/// string, edits to the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}
}
