/*
 * Describes one row of the CustomerCodeExpectedChargeDetail_ImportedCharges view through three
 * classes that share the same names. SchemaDef holds the view name and column names as constants.
 * SchemaName turns those constants into column strings, optionally prefixed with the view name, at
 * run time. DTOBasic carries one row, and both of its Column attributes on each property are fed
 * from the same constant, so the reflection mapping and the NPoco mapping always use the same
 * spelling. Renaming a column means changing one constant here.
 */
namespace Unique.DTO.View.CustomerCodeExpectedChargeDetailImportedCharges
{
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;

using static Unique.DTO.View.CustomerCodeExpectedChargeDetailImportedCharges.SchemaDef;

	/// <summary>
	/// These are const rather than static readonly because attribute arguments on DTOBasic must be
	/// compile-time constants. The using static directive above lets those attributes write FdCost
	/// instead of SchemaDef.FdCost.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CustomerCodeExpectedChargeDetail_ImportedCharges";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdVendorName = "Vendor_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdFiscalYearName = "Fiscal_Year_Name";
		public const string FdFiscalYearGUID = "FiscalYearGUID";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingPeriodGUID = "BillingPeriodGUID";
		public const string FdCost = "Cost";
		public const string FdGUID = "GUID";
		public const string FdCustomerCode = "Customer_Code";
	}

	/// <summary>
	/// Holds no state, so any instance gives the same results. Each FnX method returns its constant
	/// alone, or prefixed with the view name and a dot when includeTableName is true. For example,
	/// FnCost() gives "Cost" and FnCost(true) gives
	/// "CustomerCodeExpectedChargeDetail_ImportedCharges.Cost". This is plain concatenation, with
	/// no quotes or brackets added around either part.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{ return SchemaDef.TableOrViewName; }

		/// <summary>
		/// SchemaDef.TableOrViewName is written out in full because, inside this class, the bare
		/// name TableOrViewName finds the TableOrViewName() method and not the constant.
		/// </summary>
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
		public string FnBillingStartDate(bool includeTableName = false)
		{ string schema = FdBillingStartDate; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnBillingPeriodGUID(bool includeTableName = false)
		{ string schema = FdBillingPeriodGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCost(bool includeTableName = false)
		{ string schema = FdCost; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnGUID(bool includeTableName = false)
		{ string schema = FdGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCustomerCode(bool includeTableName = false)
		{ string schema = FdCustomerCode; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
	}

	/// <summary>
	/// TableOrView and TableName receive the same constant, so both attribute readers see one name.
	/// ExplicitColumns makes NPoco map only those properties that carry its Column attribute, which
	/// here is every property.
	/// </summary>
	[Serializable]
	[TableOrView(TableOrViewName)]
	[TableName(TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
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
		/// BillingStartDate, BillingPeriodGUID and Cost are non-nullable. On a new instance they
		/// hold DateTime.MinValue, Guid.Empty and 0 until they are set, whereas FiscalYearGUID and
		/// GUID start as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdBillingStartDate), Unique.Lib.NPoco.Column(FdBillingStartDate)]
		public DateTime BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdBillingPeriodGUID), Unique.Lib.NPoco.Column(FdBillingPeriodGUID)]
		public Guid BillingPeriodGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdCost), Unique.Lib.NPoco.Column(FdCost)]
		public decimal Cost { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdGUID), Unique.Lib.NPoco.Column(FdGUID)]
		public Guid? GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdCustomerCode), Unique.Lib.NPoco.Column(FdCustomerCode)]
		public string CustomerCode { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is either a string, which is
		/// immutable, or a value type, so changing a property on the copy never changes the
		/// original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
