/*
 * Maps rows of the CustomerCodeExpectedChargeSummary view, each holding identifying text and GUIDs
 * followed by twelve nullable monthly amounts and a Total. SchemaDef supplies every name as a
 * constant, and SchemaName builds plain or view-qualified column strings from them. DTOBasic holds
 * one row, and both Column attributes on each property are fed from the same constant. Query is an
 * empty subclass of CommonQuery over DTOBasic, so all of its behaviour comes from that base class.
 */
namespace Unique.DTO.View.CustomerCodeExpectedChargeSummary
{
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;

using static Unique.DTO.View.CustomerCodeExpectedChargeSummary.SchemaDef;

	/// <summary>
	/// Each column needs a constant here, an FnX method in SchemaName and a property in DTOBasic.
	/// All three lists run in the same order, from GUID through the months Oct to Sep and then
	/// Total, so a new column should be added to all three.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CustomerCodeExpectedChargeSummary";
		public const string FdGUID = "GUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdVendorName = "Vendor_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdFiscalYearName = "Fiscal_Year_Name";
		public const string FdFiscalYearGUID = "FiscalYearGUID";
		/// <summary>
		/// Each month constant is spelled exactly like its DTOBasic property: column "Oct" maps to
		/// property Oct, and so on through "Sep".
		/// </summary>
		public const string FdOct = "Oct";
		public const string FdNov = "Nov";
		public const string FdDec = "Dec";
		public const string FdJan = "Jan";
		public const string FdFeb = "Feb";
		public const string FdMar = "Mar";
		public const string FdApr = "Apr";
		public const string FdMay = "May";
		public const string FdJun = "Jun";
		public const string FdJul = "Jul";
		public const string FdAug = "Aug";
		public const string FdSep = "Sep";
		public const string FdTotal = "Total";
	}

	/// <summary>
	/// Holds no state; each FnX method returns its column constant, prefixed with the view name and
	/// a dot when includeTableName is true. For example, FnTotal() gives "Total" and FnTotal(true)
	/// gives "CustomerCodeExpectedChargeSummary.Total". No quoting is added around either part.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{ return SchemaDef.TableOrViewName; }

		/// <summary>
		/// The prefix is qualified as SchemaDef.TableOrViewName because, inside this class, the
		/// bare name would find the TableOrViewName() method rather than the constant.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ string schema = FdGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCustomerCode(bool includeTableName = false)
		{ string schema = FdCustomerCode; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnItemNumberorName(bool includeTableName = false)
		{ string schema = FdItemNumberorName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnVendorName(bool includeTableName = false)
		{ string schema = FdVendorName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnOrganizationName(bool includeTableName = false)
		{ string schema = FdOrganizationName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFiscalYearName(bool includeTableName = false)
		{ string schema = FdFiscalYearName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFiscalYearGUID(bool includeTableName = false)
		{ string schema = FdFiscalYearGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnOct(bool includeTableName = false)
		{ string schema = FdOct; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnNov(bool includeTableName = false)
		{ string schema = FdNov; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnDec(bool includeTableName = false)
		{ string schema = FdDec; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnJan(bool includeTableName = false)
		{ string schema = FdJan; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFeb(bool includeTableName = false)
		{ string schema = FdFeb; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnMar(bool includeTableName = false)
		{ string schema = FdMar; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnApr(bool includeTableName = false)
		{ string schema = FdApr; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnMay(bool includeTableName = false)
		{ string schema = FdMay; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnJun(bool includeTableName = false)
		{ string schema = FdJun; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnJul(bool includeTableName = false)
		{ string schema = FdJul; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnAug(bool includeTableName = false)
		{ string schema = FdAug; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnSep(bool includeTableName = false)
		{ string schema = FdSep; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnTotal(bool includeTableName = false)
		{ string schema = FdTotal; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
	}

	/// <summary>
	/// TableOrView and TableName are given the same constant. ExplicitColumns makes NPoco map only
	/// the properties that carry its Column attribute.
	/// </summary>
	[Serializable]
	[TableOrView(TableOrViewName)]
	[TableName(TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		/// <summary>
		/// GUID is nullable here, unlike the GUID in CustomerCodeFunding's DTOBasic, so a summary
		/// row can arrive with no GUID at all.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdGUID), Unique.Lib.NPoco.Column(FdGUID)]
		public Guid? GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdCustomerCode), Unique.Lib.NPoco.Column(FdCustomerCode)]
		public string CustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdItemNumberorName), Unique.Lib.NPoco.Column(FdItemNumberorName)]
		public string ItemNumberorName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdVendorName), Unique.Lib.NPoco.Column(FdVendorName)]
		public string VendorName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdOrganizationName), Unique.Lib.NPoco.Column(FdOrganizationName)]
		public string OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFiscalYearName), Unique.Lib.NPoco.Column(FdFiscalYearName)]
		public string FiscalYearName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFiscalYearGUID), Unique.Lib.NPoco.Column(FdFiscalYearGUID)]
		public Guid? FiscalYearGUID { get; set; }
		/// <summary>
		/// The monthly amounts are decimal? so that an absent month stays null instead of becoming
		/// 0. C# lifted arithmetic spreads the null: 5m + (decimal?)null is null. Any code that
		/// adds months together must therefore decide how to treat null, for example with
		/// GetValueOrDefault().
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdOct), Unique.Lib.NPoco.Column(FdOct)]
		public decimal? Oct { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdNov), Unique.Lib.NPoco.Column(FdNov)]
		public decimal? Nov { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdDec), Unique.Lib.NPoco.Column(FdDec)]
		public decimal? Dec { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdJan), Unique.Lib.NPoco.Column(FdJan)]
		public decimal? Jan { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFeb), Unique.Lib.NPoco.Column(FdFeb)]
		public decimal? Feb { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdMar), Unique.Lib.NPoco.Column(FdMar)]
		public decimal? Mar { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdApr), Unique.Lib.NPoco.Column(FdApr)]
		public decimal? Apr { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdMay), Unique.Lib.NPoco.Column(FdMay)]
		public decimal? May { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdJun), Unique.Lib.NPoco.Column(FdJun)]
		public decimal? Jun { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdJul), Unique.Lib.NPoco.Column(FdJul)]
		public decimal? Jul { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdAug), Unique.Lib.NPoco.Column(FdAug)]
		public decimal? Aug { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdSep), Unique.Lib.NPoco.Column(FdSep)]
		public decimal? Sep { get; set; }
		/// <summary>
		/// Total is read from its own column. Nothing in this class computes it from the twelve
		/// monthly properties or checks that it matches their sum.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdTotal), Unique.Lib.NPoco.Column(FdTotal)]
		public decimal? Total { get; set; }

		/// <summary>
		/// This is a shallow copy. The properties are strings and nullable value types only, so the
		/// copy and the original never share anything that can be changed.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}

	/// <summary>
	/// Adds no members, so it exists only to bind CommonQuery to this DTOBasic type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{

	}
}
