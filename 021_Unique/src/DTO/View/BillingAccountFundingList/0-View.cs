/*
 * Describes several billing-account database views to the data layer. For a view, its namespace
 * may hold four things: a DTOBasic whose properties bind to the view's columns, a Query class that
 * runs CommonQuery over that DTO, a SchemaDef of column-name constants, and a SchemaName class
 * whose methods return the same names as strings. A column name is written in several places: once
 * in each of the two attributes on the property, once in SchemaDef and once in the matching
 * SchemaName method, so renaming a column means editing all of them together. The classes hold no
 * shared state and need no call order.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoLib = Unique.Lib.NPoco;
// Generated from 'BillingAccountFundingList' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountFundingList
{
	/// <summary>
	/// Row of the BillingAccountFundingList view; both table attributes name the same view, and the
	/// Column attributes tie each property to a column by its database name, which often differs
	/// from the property name (Invoice_Number to InvoiceNumber). Every member is a value type,
	/// nullable value type or string, so the instance returned by Copy shares nothing mutable with
	/// its source.
	/// </summary>
	[Serializable]
	[TableOrView("BillingAccountFundingList")]
	[TableName("BillingAccountFundingList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 	
/// <summary>
/// Non-nullable key that satisfies GUIDField; unlike BilledHistoryGUID and UserGUID below it has no
/// ?, so it always holds a Guid value.
/// </summary>
[DtoReflection.Column("GUID")]
		[NPocoLib.Column("GUID")] public Guid GUID { get; set; }
		[DtoReflection.Column("BillingAccountGUID")]
		[NPocoLib.Column("BillingAccountGUID")] public Guid BillingAccountGUID { get; set; }
		/// <summary>
		/// Guid? here and for UserGUID, so rows without these references carry null rather than a
		/// Guid.
		/// </summary>
		[DtoReflection.Column("BilledHistoryGUID")]
		[NPocoLib.Column("BilledHistoryGUID")] public Guid? BilledHistoryGUID { get; set; }
		[DtoReflection.Column("UserGUID")]
		[NPocoLib.Column("UserGUID")] public Guid? UserGUID { get; set; }
		[DtoReflection.Column("Invoice_Number")]
		[NPocoLib.Column("Invoice_Number")] public String InvoiceNumber { get; set; }
		[DtoReflection.Column("Account_Number")]
		[NPocoLib.Column("Account_Number")] public String AccountNumber { get; set; }
		/// <summary>
		/// The three amount columns here are decimal? and can hold null; NetPayment below is plain
		/// decimal, so code summing these fields has to handle null only for the first three.
		/// </summary>
		[DtoReflection.Column("Amount_Due")]
		[NPocoLib.Column("Amount_Due")] public decimal? AmountDue { get; set; }
		[DtoReflection.Column("Amount_Submitted")]
		[NPocoLib.Column("Amount_Submitted")] public decimal? AmountSubmitted { get; set; }
		[DtoReflection.Column("Change_Given")]
		[NPocoLib.Column("Change_Given")] public decimal? ChangeGiven { get; set; }
		/// <summary>
		/// Non-nullable, so a new DTOBasic starts with NetPayment at 0 until a value is assigned.
		/// </summary>
		[DtoReflection.Column("Net_Payment")]
		[NPocoLib.Column("Net_Payment")] public decimal NetPayment { get; set; }
		[DtoReflection.Column("Check_Number")]
		[NPocoLib.Column("Check_Number")] public String CheckNumber { get; set; }
		/// <summary>
		/// Check status is kept as a raw nullable byte; no mapping of its values to names is made
		/// in this class.
		/// </summary>
		[DtoReflection.Column("Check_Status")]
		[NPocoLib.Column("Check_Status")] public byte? CheckStatus { get; set; }
		[DtoReflection.Column("Payment_Location")]
		[NPocoLib.Column("Payment_Location")] public String PaymentLocation { get; set; }
		[DtoReflection.Column("Payment_Type")]
		[NPocoLib.Column("Payment_Type")] public String PaymentType { get; set; }
		[DtoReflection.Column("Payment_Method")]
		[NPocoLib.Column("Payment_Method")] public String PaymentMethod { get; set; }
		/// <summary>
		/// Fiscal year as a plain nullable integer, not a GUID reference as in the FiscalYearGUID
		/// column of BillingAccountBySite.
		/// </summary>
		[DtoReflection.Column("Fiscal_Year")]
		[NPocoLib.Column("Fiscal_Year")] public int? FiscalYear { get; set; }
		[DtoReflection.Column("Note")]
		[NPocoLib.Column("Note")] public String Note { get; set; }
		[DtoReflection.Column("Subscriber")]
		[NPocoLib.Column("Subscriber")] public String Subscriber { get; set; }
		[DtoReflection.Column("User_Name")]
		[NPocoLib.Column("User_Name")] public String UserName { get; set; }
		/// <summary>
		/// Date and time of receipt are separate columns: the date as DateTime? and the time as a
		/// String, so code needing a single point in time has to combine and parse them itself.
		/// </summary>
		[DtoReflection.Column("Received_Date")]
		[NPocoLib.Column("Received_Date")] public DateTime? ReceivedDate { get; set; }
		[DtoReflection.Column("Received_Time")]
		[NPocoLib.Column("Received_Time")] public String ReceivedTime { get; set; }
		/// This performs a shallow copy of this Entity
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}

namespace Unique.DTO.View.BillingAccountFundingList
{
	/// This is a default, empty query class, used for common scenarios.
	public class Query: CommonQuery<DTOBasic> { public Query() : base() { } } 
}
// Generated from 'BillingAccountFullOrgAssoc' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountFullOrgAssoc
{
	/// <summary>
	/// Column and view names as compile-time constants; C# copies const values into each assembly
	/// that uses them, so changing one here needs those callers rebuilt to see the new text.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Same text as the TableOrView and TableName attributes on DTOBasic below and as
		/// SchemaName.TableOrViewName(); all of these have to stay equal.
		/// </summary>
		public const string TableOrViewName = "BillingAccountFullOrgAssoc";
		/// <summary>
		/// Fd constants hold bare column names with no view prefix; for the prefixed form use the
		/// matching Fn method of SchemaName with includeTableName set to true.
		/// </summary>
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
	}
	
	
	//===========================================================
	// 
	// NOTE: THE 'SchemaName' CLASS IS FOR SCRIPT USE ONLY.
	// The names are used for *literal strings only* in places
	// where constant textual referencing is required - such
	// as in regex-based Translator rules.
	//  
	// THIS CLASS IS NOT SUITABLE FOR CLI-CODE USE!
	//
	//===========================================================
	public class SchemaName
	{
		/// <summary>
		/// Instance method, so a SchemaName object has to be created before it can be called;
		/// returns the same text as SchemaDef.TableOrViewName.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingAccountFullOrgAssoc"; // This is the name of the table or view.
		} 
		/// <summary>
		/// Returns the bare column name by default; with includeTableName true it prefixes the view
		/// name and a dot, e.g. FnBillingAccountGUID(true) gives
		/// "BillingAccountFullOrgAssoc.BillingAccountGUID". No brackets or quoting are added.
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var s = "BillingAccountGUID";
			// The view name is a literal repeated in each method rather than read from
			// TableOrViewName(), so a rename has to touch every method.
			if (includeTableName)
				s = "BillingAccountFullOrgAssoc" + "." + s;
			return s;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var s = "OrganizationGUID";
			if (includeTableName)
				s = "BillingAccountFullOrgAssoc" + "." + s;
			return s;
		}
	}
}

namespace Unique.DTO.View.BillingAccountFullOrgAssoc
{
	/// This is a 'base' DTO, which means it has members that directly map to
	/// fields in the table or view (with a few limitations). 
	[Serializable]
	[TableOrView("BillingAccountFullOrgAssoc")]
	[TableName("BillingAccountFullOrgAssoc")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{ 	
/// <summary>
/// This view has only these two columns and no GUID column, so its DTOBasic implements IDTOBase but
/// not GUIDField; both keys are non-nullable Guids.
/// </summary>
[DtoReflection.Column("BillingAccountGUID")]
		[NPocoLib.Column("BillingAccountGUID")] public Guid BillingAccountGUID { get; set; }
		[DtoReflection.Column("OrganizationGUID")]
		[NPocoLib.Column("OrganizationGUID")] public Guid OrganizationGUID { get; set; }
		/// This performs a shallow copy of this Entity
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}

namespace Unique.DTO.View.BillingAccountFullOrgAssoc
{
	/// This is a default, empty query class, used for common scenarios.
	public class Query: CommonQuery<DTOBasic> { public Query() : base() { } } 
}
// Generated from 'BillingAccountCurrentStatus' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountCurrentStatus
{
	/// <summary>
	/// Constants for BillingAccountCurrentStatus; each Fd value matches the column argument of the
	/// attributes on the DTOBasic property with the same suffix, e.g. FdCurrentStatus and
	/// CurrentStatus both use "Current_Status".
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingAccountCurrentStatus";
		public const string FdGUID = "GUID";
		public const string FdCurrentStatus = "Current_Status";
		public const string FdEffectiveDate = "Effective_Date";
	}
	
	
	//===========================================================
	// 
	// NOTE: THE 'SchemaName' CLASS IS FOR SCRIPT USE ONLY.
	// The names are used for *literal strings only* in places
	// where constant textual referencing is required - such
	// as in regex-based Translator rules.
	//  
	// THIS CLASS IS NOT SUITABLE FOR CLI-CODE USE!
	//
	//===========================================================
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingAccountCurrentStatus"; // This is the name of the table or view.
		} 
		/// <summary>
		/// With includeTableName false the result is "GUID"; with true it is
		/// "BillingAccountCurrentStatus.GUID", the form used when more than one source in a query
		/// has a column called GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var s = "GUID";
			if (includeTableName)
				s = "BillingAccountCurrentStatus" + "." + s;
			return s;
		}
		/// <summary>
		/// Returns "Current_Status" or "BillingAccountCurrentStatus.Current_Status"; the underscore
		/// form is the database name, not the CurrentStatus property name.
		/// </summary>
		public string FnCurrentStatus(bool includeTableName = false)
		{
			var s = "Current_Status";
			if (includeTableName)
				s = "BillingAccountCurrentStatus" + "." + s;
			return s;
		}
		public string FnEffectiveDate(bool includeTableName = false)
		{
			var s = "Effective_Date";
			if (includeTableName)
				s = "BillingAccountCurrentStatus" + "." + s;
			return s;
		}
	}
}

namespace Unique.DTO.View.BillingAccountCurrentStatus
{
	/// This is a 'base' DTO, which means it has members that directly map to
	/// fields in the table or view (with a few limitations). 
	[Serializable]
	[TableOrView("BillingAccountCurrentStatus")]
	[TableName("BillingAccountCurrentStatus")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 	
/// <summary>
/// GUID is the only non-nullable column here; CurrentStatus is an int? code kept raw with no
/// mapping in this class, and EffectiveDate may be null.
/// </summary>
[DtoReflection.Column("GUID")]
		[NPocoLib.Column("GUID")] public Guid GUID { get; set; }
		[DtoReflection.Column("Current_Status")]
		[NPocoLib.Column("Current_Status")] public int? CurrentStatus { get; set; }
		[DtoReflection.Column("Effective_Date")]
		[NPocoLib.Column("Effective_Date")] public DateTime? EffectiveDate { get; set; }
		/// This performs a shallow copy of this Entity
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}

namespace Unique.DTO.View.BillingAccountCurrentStatus
{
	/// This is a default, empty query class, used for common scenarios.
	public class Query: CommonQuery<DTOBasic> { public Query() : base() { } } 
}
// Generated from 'BillingAccountBySiteAndOrg' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountBySiteAndOrg
{
	/// <summary>
	/// Four column constants, one for each DTOBasic property below and in the same order.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingAccountBySiteAndOrg";
		public const string FdGUID = "GUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrgGUID = "OrgGUID";
	}
	
	
	//===========================================================
	// 
	// NOTE: THE 'SchemaName' CLASS IS FOR SCRIPT USE ONLY.
	// The names are used for *literal strings only* in places
	// where constant textual referencing is required - such
	// as in regex-based Translator rules.
	//  
	// THIS CLASS IS NOT SUITABLE FOR CLI-CODE USE!
	//
	//===========================================================
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingAccountBySiteAndOrg"; // This is the name of the table or view.
		} 
		/// <summary>
		/// Same pattern as the other SchemaName methods: "GUID" unqualified,
		/// "BillingAccountBySiteAndOrg.GUID" when includeTableName is true; the parameter defaults
		/// to false, so FnGUID() with no argument gives the bare name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var s = "GUID";
			if (includeTableName)
				s = "BillingAccountBySiteAndOrg" + "." + s;
			return s;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			var s = "Account_Number";
			if (includeTableName)
				s = "BillingAccountBySiteAndOrg" + "." + s;
			return s;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			var s = "SiteGUID";
			if (includeTableName)
				s = "BillingAccountBySiteAndOrg" + "." + s;
			return s;
		}
		public string FnOrgGUID(bool includeTableName = false)
		{
			var s = "OrgGUID";
			if (includeTableName)
				s = "BillingAccountBySiteAndOrg" + "." + s;
			return s;
		}
	}
}

namespace Unique.DTO.View.BillingAccountBySiteAndOrg
{
	/// This is a 'base' DTO, which means it has members that directly map to
	/// fields in the table or view (with a few limitations). 
	[Serializable]
	[TableOrView("BillingAccountBySiteAndOrg")]
	[TableName("BillingAccountBySiteAndOrg")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 	
/// <summary>
/// GUID is required while SiteGUID and OrgGUID are Guid? and may be null, so lookups by site or
/// organization have to allow for rows lacking either.
/// </summary>
[DtoReflection.Column("GUID")]
		[NPocoLib.Column("GUID")] public Guid GUID { get; set; }
		[DtoReflection.Column("Account_Number")]
		[NPocoLib.Column("Account_Number")] public String AccountNumber { get; set; }
		[DtoReflection.Column("SiteGUID")]
		[NPocoLib.Column("SiteGUID")] public Guid? SiteGUID { get; set; }
		[DtoReflection.Column("OrgGUID")]
		[NPocoLib.Column("OrgGUID")] public Guid? OrgGUID { get; set; }
		/// This performs a shallow copy of this Entity
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}

namespace Unique.DTO.View.BillingAccountBySiteAndOrg
{
	/// This is a default, empty query class, used for common scenarios.
	public class Query: CommonQuery<DTOBasic> { public Query() : base() { } } 
}
// Generated from 'BillingAccountBySite' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountBySite
{
	/// <summary>
	/// Twenty-six column constants plus the view name, one per DTOBasic property below and in the
	/// same order, which is also the order of the SchemaName methods.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingAccountBySite";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdGUID = "GUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdFiscalYearGUID = "FiscalYearGUID";
		public const string FdBillingAddressGUID = "BillingAddressGUID";
		public const string FdCategoryGUID = "CategoryGUID";
		public const string FdAllowCallCharges = "Allow_Call_Charges";
		public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
		public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
		public const string FdAccountType = "Account_Type";
		public const string FdMissionFunded = "Mission_Funded";
		public const string FdCurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
		/// <summary>
		/// Mail and e-mail delivery preferences are separate columns; on the DTO both are
		/// non-nullable bytes whose values are not interpreted here.
		/// </summary>
		public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
		public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
		/// <summary>
		/// Acct_Misc_01 to Acct_Misc_10 are ten general string columns; nothing here gives any slot
		/// a meaning.
		/// </summary>
		public const string FdAcctMisc01 = "Acct_Misc_01";
		public const string FdAcctMisc02 = "Acct_Misc_02";
		public const string FdAcctMisc03 = "Acct_Misc_03";
		public const string FdAcctMisc04 = "Acct_Misc_04";
		public const string FdAcctMisc05 = "Acct_Misc_05";
		public const string FdAcctMisc06 = "Acct_Misc_06";
		public const string FdAcctMisc07 = "Acct_Misc_07";
		public const string FdAcctMisc08 = "Acct_Misc_08";
		public const string FdAcctMisc09 = "Acct_Misc_09";
		public const string FdAcctMisc10 = "Acct_Misc_10";
		public const string FdExcludeFromFinancialSummary = "Exclude_From_Financial_Summary";
		public const string FdCreatedDate = "Created_Date";
	}
	
	
	//===========================================================
	// 
	// NOTE: THE 'SchemaName' CLASS IS FOR SCRIPT USE ONLY.
	// The names are used for *literal strings only* in places
	// where constant textual referencing is required - such
	// as in regex-based Translator rules.
	//  
	// THIS CLASS IS NOT SUITABLE FOR CLI-CODE USE!
	//
	//===========================================================
	public class SchemaName
	{
		/// <summary>
		/// Same text as SchemaDef.TableOrViewName for this view; each Fn method below repeats this
		/// literal rather than calling it.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingAccountBySite"; // This is the name of the table or view.
		} 
		public string FnSiteGUID(bool includeTableName = false)
		{
			var s = "SiteGUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnGUID(bool includeTableName = false)
		{
			var s = "GUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			var s = "Account_Number";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnFiscalYearGUID(bool includeTableName = false)
		{
			var s = "FiscalYearGUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnBillingAddressGUID(bool includeTableName = false)
		{
			var s = "BillingAddressGUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnCategoryGUID(bool includeTableName = false)
		{
			var s = "CategoryGUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		/// <summary>
		/// Returns "Allow_Call_Charges" or "BillingAccountBySite.Allow_Call_Charges"; the three
		/// Allow_ methods share this pattern and their columns map to non-nullable bool properties.
		/// </summary>
		public string FnAllowCallCharges(bool includeTableName = false)
		{
			var s = "Allow_Call_Charges";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAllowOneTimeCharges(bool includeTableName = false)
		{
			var s = "Allow_One_Time_Charges";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAllowRecurringCharges(bool includeTableName = false)
		{
			var s = "Allow_Recurring_Charges";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAccountType(bool includeTableName = false)
		{
			var s = "Account_Type";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnMissionFunded(bool includeTableName = false)
		{
			var s = "Mission_Funded";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnCurrencyExchangeRateTypeGUID(bool includeTableName = false)
		{
			var s = "CurrencyExchangeRateTypeGUID";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnMailDeliveryPreference(bool includeTableName = false)
		{
			var s = "Mail_Delivery_Preference";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnEMailDeliveryPreference(bool includeTableName = false)
		{
			var s = "EMail_Delivery_Preference";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		/// <summary>
		/// The ten AcctMisc methods differ only in the two-digit suffix; FnAcctMisc01(true) gives
		/// "BillingAccountBySite.Acct_Misc_01". The suffix is zero-padded, so building such a name
		/// from a number needs two digits.
		/// </summary>
		public string FnAcctMisc01(bool includeTableName = false)
		{
			var s = "Acct_Misc_01";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc02(bool includeTableName = false)
		{
			var s = "Acct_Misc_02";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc03(bool includeTableName = false)
		{
			var s = "Acct_Misc_03";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc04(bool includeTableName = false)
		{
			var s = "Acct_Misc_04";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc05(bool includeTableName = false)
		{
			var s = "Acct_Misc_05";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc06(bool includeTableName = false)
		{
			var s = "Acct_Misc_06";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc07(bool includeTableName = false)
		{
			var s = "Acct_Misc_07";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc08(bool includeTableName = false)
		{
			var s = "Acct_Misc_08";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc09(bool includeTableName = false)
		{
			var s = "Acct_Misc_09";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnAcctMisc10(bool includeTableName = false)
		{
			var s = "Acct_Misc_10";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		/// <summary>
		/// Exclude_From_Financial_Summary maps to a bool? property, so unlike the three Allow_
		/// flags and Mission_Funded it can be null as well as true or false.
		/// </summary>
		public string FnExcludeFromFinancialSummary(bool includeTableName = false)
		{
			var s = "Exclude_From_Financial_Summary";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
		public string FnCreatedDate(bool includeTableName = false)
		{
			var s = "Created_Date";
			if (includeTableName)
				s = "BillingAccountBySite" + "." + s;
			return s;
		}
	}
}

namespace Unique.DTO.View.BillingAccountBySite
{
	/// This is a 'base' DTO, which means it has members that directly map to
	/// fields in the table or view (with a few limitations). 
	[Serializable]
	[TableOrView("BillingAccountBySite")]
	[TableName("BillingAccountBySite")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 	
/// <summary>
/// SiteGUID comes first and is nullable; the view's own key is the non-nullable GUID below, which
/// satisfies GUIDField.
/// </summary>
[DtoReflection.Column("SiteGUID")]
		[NPocoLib.Column("SiteGUID")] public Guid? SiteGUID { get; set; }
		[DtoReflection.Column("GUID")]
		[NPocoLib.Column("GUID")] public Guid GUID { get; set; }
		[DtoReflection.Column("Account_Number")]
		[NPocoLib.Column("Account_Number")] public String AccountNumber { get; set; }
		[DtoReflection.Column("FiscalYearGUID")]
		[NPocoLib.Column("FiscalYearGUID")] public Guid? FiscalYearGUID { get; set; }
		[DtoReflection.Column("BillingAddressGUID")]
		[NPocoLib.Column("BillingAddressGUID")] public Guid? BillingAddressGUID { get; set; }
		[DtoReflection.Column("CategoryGUID")]
		[NPocoLib.Column("CategoryGUID")] public Guid? CategoryGUID { get; set; }
		/// <summary>
		/// The Allow_ columns and Mission_Funded are plain bool, so a new instance starts with all
		/// four false until assigned.
		/// </summary>
		[DtoReflection.Column("Allow_Call_Charges")]
		[NPocoLib.Column("Allow_Call_Charges")] public bool AllowCallCharges { get; set; }
		[DtoReflection.Column("Allow_One_Time_Charges")]
		[NPocoLib.Column("Allow_One_Time_Charges")] public bool AllowOneTimeCharges { get; set; }
		[DtoReflection.Column("Allow_Recurring_Charges")]
		[NPocoLib.Column("Allow_Recurring_Charges")] public bool AllowRecurringCharges { get; set; }
		/// <summary>
		/// Non-nullable byte code, like the two delivery preferences below; no names for its values
		/// are defined here.
		/// </summary>
		[DtoReflection.Column("Account_Type")]
		[NPocoLib.Column("Account_Type")] public byte AccountType { get; set; }
		[DtoReflection.Column("Mission_Funded")]
		[NPocoLib.Column("Mission_Funded")] public bool MissionFunded { get; set; }
		[DtoReflection.Column("CurrencyExchangeRateTypeGUID")]
		[NPocoLib.Column("CurrencyExchangeRateTypeGUID")] public Guid? CurrencyExchangeRateTypeGUID { get; set; }
		[DtoReflection.Column("Mail_Delivery_Preference")]
		[NPocoLib.Column("Mail_Delivery_Preference")] public byte MailDeliveryPreference { get; set; }
		[DtoReflection.Column("EMail_Delivery_Preference")]
		[NPocoLib.Column("EMail_Delivery_Preference")] public byte EMailDeliveryPreference { get; set; }
		[DtoReflection.Column("Acct_Misc_01")]
		[NPocoLib.Column("Acct_Misc_01")] public String AcctMisc01 { get; set; }
		[DtoReflection.Column("Acct_Misc_02")]
		[NPocoLib.Column("Acct_Misc_02")] public String AcctMisc02 { get; set; }
		[DtoReflection.Column("Acct_Misc_03")]
		[NPocoLib.Column("Acct_Misc_03")] public String AcctMisc03 { get; set; }
		[DtoReflection.Column("Acct_Misc_04")]
		[NPocoLib.Column("Acct_Misc_04")] public String AcctMisc04 { get; set; }
		[DtoReflection.Column("Acct_Misc_05")]
		[NPocoLib.Column("Acct_Misc_05")] public String AcctMisc05 { get; set; }
		[DtoReflection.Column("Acct_Misc_06")]
		[NPocoLib.Column("Acct_Misc_06")] public String AcctMisc06 { get; set; }
		[DtoReflection.Column("Acct_Misc_07")]
		[NPocoLib.Column("Acct_Misc_07")] public String AcctMisc07 { get; set; }
		[DtoReflection.Column("Acct_Misc_08")]
		[NPocoLib.Column("Acct_Misc_08")] public String AcctMisc08 { get; set; }
		[DtoReflection.Column("Acct_Misc_09")]
		[NPocoLib.Column("Acct_Misc_09")] public String AcctMisc09 { get; set; }
		[DtoReflection.Column("Acct_Misc_10")]
		[NPocoLib.Column("Acct_Misc_10")] public String AcctMisc10 { get; set; }
		/// <summary>
		/// Nullable, unlike the other flags of this view; CreatedDate below is nullable too.
		/// </summary>
		[DtoReflection.Column("Exclude_From_Financial_Summary")]
		[NPocoLib.Column("Exclude_From_Financial_Summary")] public bool? ExcludeFromFinancialSummary { get; set; }
		[DtoReflection.Column("Created_Date")]
		[NPocoLib.Column("Created_Date")] public DateTime? CreatedDate { get; set; }
		/// This performs a shallow copy of this Entity
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}

namespace Unique.DTO.View.BillingAccountBySite
{
	/// This is a default, empty query class, used for common scenarios.
	public class Query: CommonQuery<DTOBasic> { public Query() : base() { } } 
}
// Generated from 'BillingAccountByFundedProgram' (10/24/2022 10:56:29 AM)
namespace Unique.DTO.View.BillingAccountByFundedProgram
{
	/// <summary>
	/// Column-name constants for BillingAccountByFundedProgram; besides account fields also found
	/// in BillingAccountBySite it lists funding columns, and it names Category directly where
	/// BillingAccountBySite uses CategoryGUID.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingAccountByFundedProgram";
		public const string FdGUID = "GUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdFundedProgram = "Funded_Program";
		/// <summary>
		/// Allotment and Available_Allotment are separate columns; nothing here computes one from
		/// the other.
		/// </summary>
		public const string FdAllotment = "Allotment";
		public const string FdAvailableAllotment = "Available_Allotment";
		public const string FdFundsCenter = "Funds_Center";
		public const string FdFund = "Fund";
		public const string FdFunctionalArea = "Functional_Area";
		public const string FdFundStatusInformation = "Fund_Status_Information";
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";
		public const string FdCategory = "Category";
		public const string FdAllowCallCharges = "Allow_Call_Charges";
		public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
		public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
		public const string FdAccountType = "Account_Type";
		public const string FdMissionFunded = "Mission_Funded";
		public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
		public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
		/// <summary>
		/// User_Miscellaneous_1 and _2 use a one-digit suffix with no padding, unlike the
		/// Acct_Misc_01 style of BillingAccountBySite.
		/// </summary>
		public const string FdUserMiscellaneous1 = "User_Miscellaneous_1";
		public const string FdUserMiscellaneous2 = "User_Miscellaneous_2";
		public const string FdExcludeFromFinancialSummary = "Exclude_From_Financial_Summary";
		public const string FdCreatedDate = "Created_Date";
		public const string FdFundingUpdatedDate = "Funding_Updated_Date";
	}
}
