/*
 * Describes the BillingRunVendorCallTotalsAggregate view: call count and cost totals keyed only by
 * billing run, without the per-account text of BillingRunVendorCallTotals. SchemaDef holds the
 * names as constants, SchemaName returns them with an optional view prefix, and DTOBasic maps a
 * row through NPoco and reflection attributes. Query binds DTOBasic to CommonQuery. The name
 * strings are written in several places and must stay identical.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunVendorCallTotalsAggregate
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingRunVendorCallTotalsAggregate";

		public const string FdBillingRunGUID = "BillingRunGUID";

		public const string FdTotalCalls = "Total_Calls";

		public const string FdTotalCost = "Total_Cost";

		public const string FdTotalForeignCurrencyCost = "Total_Foreign_Currency_Cost";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingRunVendorCallTotalsAggregate";
		}

		public string FnBillingRunGUID(bool includeTableName = false)
		{
			string repl = "BillingRunGUID";
			if(includeTableName)
				repl = "BillingRunVendorCallTotalsAggregate." + repl;
			return repl;
		}

		/// <summary>
		/// Returns "Total_Calls", or "BillingRunVendorCallTotalsAggregate.Total_Calls" when
		/// includeTableName is true, which keeps the name unambiguous next to the non-aggregate
		/// view's own Total_Calls.
		/// </summary>
		public string FnTotalCalls(bool includeTableName = false)
		{
			string repl = "Total_Calls";
			if(includeTableName)
				repl = "BillingRunVendorCallTotalsAggregate." + repl;
			return repl;
		}

		public string FnTotalCost(bool includeTableName = false)
		{
			string repl = "Total_Cost";
			if(includeTableName)
				repl = "BillingRunVendorCallTotalsAggregate." + repl;
			return repl;
		}

		public string FnTotalForeignCurrencyCost(bool includeTableName = false)
		{
			string repl = "Total_Foreign_Currency_Cost";
			if(includeTableName)
				repl = "BillingRunVendorCallTotalsAggregate." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillingRunVendorCallTotalsAggregate")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillingRunVendorCallTotalsAggregate")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BillingRunGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BillingRunGUID")]
		public Guid BillingRunGUID
		{
			get;
			set;
		}


		/// <summary>
		/// Nullable, so a null count read from the view stays apart from zero. Callers must check
		/// HasValue.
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


		[Unique.Lib.NPoco.Column(@"Total_Foreign_Currency_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow MemberwiseClone. Because the properties are value types only, the copy
		/// is independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillingRunVendorCallTotalsAggregate.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
