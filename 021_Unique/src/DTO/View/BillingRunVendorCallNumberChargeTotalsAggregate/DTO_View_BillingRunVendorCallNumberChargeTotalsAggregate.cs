/*
 * Maps the BillingRunVendorCallNumberChargeTotalsAggregate view, which carries a billing run key
 * with call and cost totals but none of the account, organization or customer columns of the
 * non-aggregate view. Its SchemaDef, SchemaName, DTOBasic and Query follow the same pattern as
 * that view: constants, names that can be qualified, a row object bound through column attributes,
 * and a CommonQuery over the row type.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunVendorCallNumberChargeTotalsAggregate
{
	public class SchemaDef
	{
		public const string TableOrViewName="BillingRunVendorCallNumberChargeTotalsAggregate";
		public const string FdBillingRunGUID="BillingRunGUID";
		public const string FdTotalCalls="Total_Calls";
		public const string FdTotalCost="Total_Cost";
		public const string FdTotalForeignCurrencyCost="Total_Foreign_Currency_Cost";

	}

	public class SchemaName
	{
				public string TableOrViewName()
				{
								return "BillingRunVendorCallNumberChargeTotalsAggregate";
				}
				/// <summary>
				/// FnBillingRunGUID(true) returns
				/// "BillingRunVendorCallNumberChargeTotalsAggregate.BillingRunGUID"; without the
				/// flag it returns just "BillingRunGUID".
				/// </summary>
				public string FnBillingRunGUID(bool includeTableName = false)
				{
						string fd = "BillingRunGUID";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotalsAggregate." + fd;
						}
						return fd;


				}
				public string FnTotalCalls(bool includeTableName = false)
				{
						string fd = "Total_Calls";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotalsAggregate." + fd;
						}
						return fd;


				}
				public string FnTotalCost(bool includeTableName = false)
				{
						string fd = "Total_Cost";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotalsAggregate." + fd;
						}
						return fd;


				}
				public string FnTotalForeignCurrencyCost(bool includeTableName = false)
				{
						string fd = "Total_Foreign_Currency_Cost";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotalsAggregate." + fd;
						}
						return fd;


				}
	}

	/// <summary>
	/// Only four columns are mapped; the three totals are nullable, so a row can report null for
	/// calls or costs while its BillingRunGUID is always a Guid value.
	/// </summary>
	[System.Serializable()]
    [TableOrView("BillingRunVendorCallNumberChargeTotalsAggregate")]
    [TableName("BillingRunVendorCallNumberChargeTotalsAggregate")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
    {
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingRunGUID")]
		[Unique.Lib.NPoco.Column("BillingRunGUID")]
		public Guid BillingRunGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Calls")]
		[Unique.Lib.NPoco.Column("Total_Calls")]
		public int? TotalCalls { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
		[Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost { get; set; }

		/// <summary>
		/// Shallow copy; because all four properties are value types or nullable value types, edits
		/// to the copy never reach the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
	}

}
