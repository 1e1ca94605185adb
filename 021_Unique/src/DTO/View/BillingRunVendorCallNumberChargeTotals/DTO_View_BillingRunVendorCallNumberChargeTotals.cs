/*
 * Maps the BillingRunVendorCallNumberChargeTotals view, whose rows carry a billing run key,
 * account, organization and customer code text, and call and cost totals. SchemaDef gives the
 * column names as constants. SchemaName returns the same names, optionally prefixed with the view
 * name. DTOBasic holds one row through paired column attributes, and Query closes CommonQuery over
 * DTOBasic. Each column literal is written separately in the constants, the name methods and the
 * attributes, so renaming a column means changing all of them.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunVendorCallNumberChargeTotals
{
	public class SchemaDef
	{
		public const string TableOrViewName="BillingRunVendorCallNumberChargeTotals";
		public const string FdBillingRunGUID="BillingRunGUID";
		public const string FdAccountNumber="Account_Number";
		public const string FdOrganizationName="Organization_Name";
		public const string FdCustomerCode="Customer_Code";
		public const string FdTotalCalls="Total_Calls";
		public const string FdTotalCost="Total_Cost";
		public const string FdTotalForeignCurrencyCost="Total_Foreign_Currency_Cost";

	}

	/// <summary>
	/// Works the same way as the menu view's SchemaName. FnTotalCost(true) returns
	/// "BillingRunVendorCallNumberChargeTotals.Total_Cost" and FnTotalCost() returns "Total_Cost".
	/// </summary>
	public class SchemaName
	{
				public string TableOrViewName()
				{
								return "BillingRunVendorCallNumberChargeTotals";
				}
				public string FnBillingRunGUID(bool includeTableName = false)
				{
						string fd = "BillingRunGUID";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnAccountNumber(bool includeTableName = false)
				{
						string fd = "Account_Number";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnOrganizationName(bool includeTableName = false)
				{
						string fd = "Organization_Name";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnCustomerCode(bool includeTableName = false)
				{
						string fd = "Customer_Code";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnTotalCalls(bool includeTableName = false)
				{
						string fd = "Total_Calls";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnTotalCost(bool includeTableName = false)
				{
						string fd = "Total_Cost";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
				public string FnTotalForeignCurrencyCost(bool includeTableName = false)
				{
						string fd = "Total_Foreign_Currency_Cost";
						if (includeTableName)
						{
								fd = "BillingRunVendorCallNumberChargeTotals." + fd;
						}
						return fd;


				}
	}

	/// <summary>
	/// Row object whose BillingRunGUID is a non-nullable Guid, holding Guid.Empty on a new object
	/// until set, while every total is nullable.
	/// </summary>
	[System.Serializable()]
    [TableOrView("BillingRunVendorCallNumberChargeTotals")]
    [TableName("BillingRunVendorCallNumberChargeTotals")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
    {
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingRunGUID")]
		[Unique.Lib.NPoco.Column("BillingRunGUID")]
		public Guid BillingRunGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
		[Unique.Lib.NPoco.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		/// <summary>
		/// TotalCalls is int?, so it holds a count up to 2,147,483,647, or null; the cost totals
		/// beside it are decimal?.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Calls")]
		[Unique.Lib.NPoco.Column("Total_Calls")]
		public int? TotalCalls { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
		[Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }
		/// <summary>
		/// The property name TotalForeignCurrencyCost maps to the column
		/// "Total_Foreign_Currency_Cost"; the word order matches in both.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost { get; set; }

		/// <summary>
		/// Shallow copy; every property is a value type, a nullable value type or a string, so
		/// edits to the copy never reach the source row.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Closes CommonQuery over this namespace's DTOBasic and adds nothing else.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
	}

}
