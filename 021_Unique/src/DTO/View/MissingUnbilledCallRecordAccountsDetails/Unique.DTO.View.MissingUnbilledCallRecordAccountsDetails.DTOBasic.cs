/*
 * Describes the MissingUnbilledCallRecordAccountsDetails view, whose rows carry account,
 * organization, site, switch, call, cost and billing columns. SchemaDef gives each column name as
 * a constant. SchemaName returns the same names from methods that can prefix the view name.
 * DTOBasic maps one row to one object through paired column attributes. All three list the same
 * forty-two columns, so a rename touches the constant, the method and both attributes of the
 * property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.MissingUnbilledCallRecordAccountsDetails
{
	public class SchemaDef
  {
  	/// <summary>
  	/// The SchemaName methods repeat this view name as a literal instead of using this constant, so
  	/// both must change together.
  	/// </summary>
  	public const string TableOrViewName		= "MissingUnbilledCallRecordAccountsDetails";
  	/// <summary>
  	/// GUID is the column that DTOBasic exposes as a non-nullable Guid and through GUIDField; every
  	/// other identifier column in this view maps to a nullable Guid.
  	/// </summary>
  	public const string FdGUID		= "GUID";
  	/// <summary>
  	/// Constants are inlined into callers when those callers compile, so changing a value here
  	/// requires rebuilding any code that uses it.
  	/// </summary>
  	public const string FdBACGUID		= "BACGUID";
  	public const string FdAccountNumber		= "Account_Number";
  	public const string FdSubscriber		= "Subscriber";
  	public const string FdSubscriberGUID		= "SubscriberGUID";
  	public const string FdOrgGUID		= "OrgGUID";
  	public const string FdOrganization		= "Organization";
  	public const string FdOrgCode		= "Org_Code";
  	public const string FdSiteGUID		= "SiteGUID";
  	public const string FdSite		= "Site";
  	public const string FdSiteCode		= "Site_Code";
  	public const string FdSwitchGUID		= "SwitchGUID";
  	/// <summary>
  	/// Call_Date, Call_Time and Date_Called are three separate columns, all mapped to nullable
  	/// DateTime, so each may be null independently of the others.
  	/// </summary>
  	public const string FdCallDate		= "Call_Date";
  	public const string FdCallTime		= "Call_Time";
  	public const string FdExtension		= "Extension";
  	/// <summary>
  	/// Commercial_Number and Called_Number are separate text columns kept as strings, so leading
  	/// zeros and symbols are preserved.
  	/// </summary>
  	public const string FdCommercialNumber		= "Commercial_Number";
  	public const string FdCallType		= "Call_Type";
  	public const string FdAuthCode		= "Auth_Code";
  	public const string FdCountry		= "Country";
  	public const string FdState		= "State";
  	public const string FdCity		= "City";
  	public const string FdCalledNumber		= "Called_Number";
  	public const string FdSwitch		= "Switch";
  	public const string FdTrunk		= "Trunk";
  	public const string FdCost		= "Cost";
  	public const string FdMissionFundedCost		= "Mission_Funded_Cost";
  	public const string FdForeignCurrency		= "Foreign_Currency";
  	/// <summary>
  	/// Duration, Call_Duration and Minutes are distinct columns whose property types differ:
  	/// double, nullable int and string respectively.
  	/// </summary>
  	public const string FdDuration		= "Duration";
  	public const string FdCallDuration		= "Call_Duration";
  	public const string FdMinutes		= "Minutes";
  	/// <summary>
  	/// Billed maps to a nullable Guid while IsBilled maps to a nullable bool; they are separate
  	/// columns, and nothing here keeps them consistent.
  	/// </summary>
  	public const string FdBilled		= "Billed";
  	/// <summary>
  	/// These three names use the abbreviated Prj spelling exactly as the columns do, and any lookup
  	/// by name depends on that spelling.
  	/// </summary>
  	public const string FdVendorMediaImportProjectGUID		= "VendorMediaImportProjectGUID";
  	public const string FdVendorMediaImportPrjFileGUID		= "VendorMediaImportPrjFileGUID";
  	public const string FdVendorMediaImportPrjGroupGUID		= "VendorMediaImportPrjGroupGUID";
  	public const string FdYearMonth		= "Year_Month";
  	public const string FdIsBilled		= "IsBilled";
  	public const string FdDateCalled		= "Date_Called";
  	public const string FdBillToDate		= "Bill_To_Date";
  	public const string FdTypeofService		= "Type_of_Service";
  	/// <summary>
  	/// BilledHistoryGUID is another billing-related column, alongside Billed, IsBilled and
  	/// Bill_To_Date, and each of them is mapped independently.
  	/// </summary>
  	public const string FdBilledHistoryGUID		= "BilledHistoryGUID";
  	public const string FdOrganizationPath		= "Organization_Path";
  	/// <summary>
  	/// Is_Priced keeps its underscore while IsBilled has none; the constants and attributes copy
  	/// each column's exact spelling.
  	/// </summary>
  	public const string FdIsPriced		= "Is_Priced";
  }
  
  public class SchemaName
  {
  	/// <summary>
  	/// Unlike SchemaDef, these are instance methods evaluated at run time, so a SchemaName object
  	/// is needed to call them.
  	/// </summary>
  	public string TableOrViewName() { return "MissingUnbilledCallRecordAccountsDetails"; }
  	/// <summary>
  	/// Every method follows one pattern: the bare column name by default, or the view name, a dot
  	/// and the column name when includeTableName is true, so FnGUID(true) yields
  	/// "MissingUnbilledCallRecordAccountsDetails.GUID".
  	/// </summary>
  	public string FnGUID(bool includeTableName = false) { string name = "GUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnBACGUID(bool includeTableName = false) { string name = "BACGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnAccountNumber(bool includeTableName = false) { string name = "Account_Number";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSubscriber(bool includeTableName = false) { string name = "Subscriber";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSubscriberGUID(bool includeTableName = false) { string name = "SubscriberGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnOrgGUID(bool includeTableName = false) { string name = "OrgGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnOrganization(bool includeTableName = false) { string name = "Organization";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnOrgCode(bool includeTableName = false) { string name = "Org_Code";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSiteGUID(bool includeTableName = false) { string name = "SiteGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSite(bool includeTableName = false) { string name = "Site";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSiteCode(bool includeTableName = false) { string name = "Site_Code";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSwitchGUID(bool includeTableName = false) { string name = "SwitchGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	/// <summary>
  	/// The prefix is added without quoting or brackets, so the qualified form relies on the view
  	/// and column names needing no escaping in SQL.
  	/// </summary>
  	public string FnCallDate(bool includeTableName = false) { string name = "Call_Date";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCallTime(bool includeTableName = false) { string name = "Call_Time";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnExtension(bool includeTableName = false) { string name = "Extension";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCommercialNumber(bool includeTableName = false) { string name = "Commercial_Number";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCallType(bool includeTableName = false) { string name = "Call_Type";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnAuthCode(bool includeTableName = false) { string name = "Auth_Code";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCountry(bool includeTableName = false) { string name = "Country";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnState(bool includeTableName = false) { string name = "State";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCity(bool includeTableName = false) { string name = "City";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCalledNumber(bool includeTableName = false) { string name = "Called_Number";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnSwitch(bool includeTableName = false) { string name = "Switch";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnTrunk(bool includeTableName = false) { string name = "Trunk";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCost(bool includeTableName = false) { string name = "Cost";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnMissionFundedCost(bool includeTableName = false) { string name = "Mission_Funded_Cost";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnForeignCurrency(bool includeTableName = false) { string name = "Foreign_Currency";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnDuration(bool includeTableName = false) { string name = "Duration";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnCallDuration(bool includeTableName = false) { string name = "Call_Duration";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnMinutes(bool includeTableName = false) { string name = "Minutes";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnBilled(bool includeTableName = false) { string name = "Billed";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	/// <summary>
  	/// Method names keep the same abbreviations as the columns, so FnVendorMediaImportPrjFileGUID
  	/// returns "VendorMediaImportPrjFileGUID".
  	/// </summary>
  	public string FnVendorMediaImportProjectGUID(bool includeTableName = false) { string name = "VendorMediaImportProjectGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnVendorMediaImportPrjFileGUID(bool includeTableName = false) { string name = "VendorMediaImportPrjFileGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnVendorMediaImportPrjGroupGUID(bool includeTableName = false) { string name = "VendorMediaImportPrjGroupGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnYearMonth(bool includeTableName = false) { string name = "Year_Month";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnIsBilled(bool includeTableName = false) { string name = "IsBilled";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnDateCalled(bool includeTableName = false) { string name = "Date_Called";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnBillToDate(bool includeTableName = false) { string name = "Bill_To_Date";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnTypeofService(bool includeTableName = false) { string name = "Type_of_Service";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnBilledHistoryGUID(bool includeTableName = false) { string name = "BilledHistoryGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	public string FnOrganizationPath(bool includeTableName = false) { string name = "Organization_Path";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  	/// <summary>
  	/// A column added to the view needs a matching constant in SchemaDef, a method here, and an
  	/// attributed property in DTOBasic.
  	/// </summary>
  	public string FnIsPriced(bool includeTableName = false) { string name = "Is_Priced";  return includeTableName ?  "MissingUnbilledCallRecordAccountsDetails." + name : name;  }
  }

	/// <summary>
	/// Represents the DTO for the MissingUnbilledCallRecordAccountsDetails table.
	/// </summary>
	[Serializable]
    [TableOrView("MissingUnbilledCallRecordAccountsDetails")]
  	[Unique.Lib.NPoco.TableName("MissingUnbilledCallRecordAccountsDetails")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
  		/// <summary>
  		/// Both attributes must name the same column. Being the only non-nullable Guid, GUID holds
  		/// Guid.Empty on a new instance until it is set.
  		/// </summary>
  		[Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }  
		/// <summary>
		/// BACGUID and the other Guid? identifiers can be null, so code that joins or filters on
		/// them must handle missing values.
		/// </summary>
		[Column("BACGUID")]
        [Unique.Lib.NPoco.Column("BACGUID")]
		public System.Guid? BACGUID { get; set; }  
		/// <summary>
		/// Text columns map to string properties, which are null when unset and carry no length
		/// limit on the C# side.
		/// </summary>
		[Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }  
		[Column("Subscriber")]
        [Unique.Lib.NPoco.Column("Subscriber")]
		public string Subscriber { get; set; }  
		[Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid? SubscriberGUID { get; set; }  
		[Column("OrgGUID")]
        [Unique.Lib.NPoco.Column("OrgGUID")]
		public System.Guid? OrgGUID { get; set; }  
		[Column("Organization")]
        [Unique.Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }  
		[Column("Org_Code")]
        [Unique.Lib.NPoco.Column("Org_Code")]
		public string OrgCode { get; set; }  
		/// <summary>
		/// SiteGUID, Site and Site_Code are three separate columns for the site, and the DTO holds
		/// each of them independently.
		/// </summary>
		[Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }  
		[Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
		public string Site { get; set; }  
		[Column("Site_Code")]
        [Unique.Lib.NPoco.Column("Site_Code")]
		public string SiteCode { get; set; }  
		[Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }  
		[Column("Call_Date")]
        [Unique.Lib.NPoco.Column("Call_Date")]
		public System.DateTime? CallDate { get; set; }  
		[Column("Call_Time")]
        [Unique.Lib.NPoco.Column("Call_Time")]
		public System.DateTime? CallTime { get; set; }  
		[Column("Extension")]
        [Unique.Lib.NPoco.Column("Extension")]
		public string Extension { get; set; }  
		[Column("Commercial_Number")]
        [Unique.Lib.NPoco.Column("Commercial_Number")]
		public string CommercialNumber { get; set; }  
		[Column("Call_Type")]
        [Unique.Lib.NPoco.Column("Call_Type")]
		public string CallType { get; set; }  
		/// <summary>
		/// The column here is Auth_Code, while the authorization codes view spells it
		/// Authorization_Code, so the two cannot share one constant.
		/// </summary>
		[Column("Auth_Code")]
        [Unique.Lib.NPoco.Column("Auth_Code")]
		public string AuthCode { get; set; }  
		[Column("Country")]
        [Unique.Lib.NPoco.Column("Country")]
		public string Country { get; set; }  
		[Column("State")]
        [Unique.Lib.NPoco.Column("State")]
		public string State { get; set; }  
		[Column("City")]
        [Unique.Lib.NPoco.Column("City")]
		public string City { get; set; }  
		[Column("Called_Number")]
        [Unique.Lib.NPoco.Column("Called_Number")]
		public string CalledNumber { get; set; }  
		[Column("Switch")]
        [Unique.Lib.NPoco.Column("Switch")]
		public string Switch { get; set; }  
		/// <summary>
		/// Trunk, Switch and Extension are text, so numeric-looking values in them are compared as
		/// strings.
		/// </summary>
		[Column("Trunk")]
        [Unique.Lib.NPoco.Column("Trunk")]
		public string Trunk { get; set; }  
		/// <summary>
		/// Cost, Mission_Funded_Cost and Foreign_Currency use decimal, so arithmetic on them avoids
		/// binary floating-point rounding; each of them may be null.
		/// </summary>
		[Column("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
		public decimal? Cost { get; set; }  
		[Column("Mission_Funded_Cost")]
        [Unique.Lib.NPoco.Column("Mission_Funded_Cost")]
		public decimal? MissionFundedCost { get; set; }  
		[Column("Foreign_Currency")]
        [Unique.Lib.NPoco.Column("Foreign_Currency")]
		public decimal? ForeignCurrency { get; set; }  
		/// <summary>
		/// Duration is a non-nullable double, so it starts at 0 on a new instance and never holds
		/// null, unlike every other numeric field here.
		/// </summary>
		[Column("Duration")]
        [Unique.Lib.NPoco.Column("Duration")]
		public System.Double Duration { get; set; }  
		[Column("Call_Duration")]
        [Unique.Lib.NPoco.Column("Call_Duration")]
		public System.Int32? CallDuration { get; set; }  
		/// <summary>
		/// Minutes is a string column, so any arithmetic on it requires parsing first.
		/// </summary>
		[Column("Minutes")]
        [Unique.Lib.NPoco.Column("Minutes")]
		public string Minutes { get; set; }  
		[Column("Billed")]
        [Unique.Lib.NPoco.Column("Billed")]
		public System.Guid? Billed { get; set; }  
		[Column("VendorMediaImportProjectGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
		public System.Guid? VendorMediaImportProjectGUID { get; set; }  
		[Column("VendorMediaImportPrjFileGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
		public System.Guid? VendorMediaImportPrjFileGUID { get; set; }  
		[Column("VendorMediaImportPrjGroupGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
		public System.Guid? VendorMediaImportPrjGroupGUID { get; set; }  
		/// <summary>
		/// Year_Month is stored as a string, so sorting by it uses text order.
		/// </summary>
		[Column("Year_Month")]
        [Unique.Lib.NPoco.Column("Year_Month")]
		public string YearMonth { get; set; }  
		/// <summary>
		/// IsBilled and Is_Priced are nullable bools, each with three states: true, false and null.
		/// </summary>
		[Column("IsBilled")]
        [Unique.Lib.NPoco.Column("IsBilled")]
		public System.Boolean? IsBilled { get; set; }  
		[Column("Date_Called")]
        [Unique.Lib.NPoco.Column("Date_Called")]
		public System.DateTime? DateCalled { get; set; }  
		[Column("Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Bill_To_Date")]
		public System.DateTime? BillToDate { get; set; }  
		[Column("Type_of_Service")]
        [Unique.Lib.NPoco.Column("Type_of_Service")]
		public string TypeofService { get; set; }  
		[Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public System.Guid? BilledHistoryGUID { get; set; }  
		/// <summary>
		/// Organization_Path is plain text here; this class does not parse any structure inside it.
		/// </summary>
		[Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
		public string OrganizationPath { get; set; }  
		[Column("Is_Priced")]
        [Unique.Lib.NPoco.Column("Is_Priced")]
		public System.Boolean? IsPriced { get; set; }  
                
		/// <summary>
		/// Makes a copy of this DTO instance.
		/// </summary>
		public DTOBasic Copy()
		{
			// Every property is a string or a value type, so later edits to a copy made by this
			// shallow MemberwiseClone never reach the original. Adding a mutable reference-type
			// property would make copies share it.
			return MemberwiseClone() as DTOBasic;
		}
    }
}
