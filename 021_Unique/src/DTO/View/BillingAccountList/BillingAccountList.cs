/*
 * Describes the BillingAccountList view, which pairs billing-account fields with subscriber, site
 * and organization columns. SchemaDef lists the column names as constants, and SchemaName returns
 * them, optionally prefixed with "BillingAccountList.". DTOBasic holds one row, with a property
 * bound to each column by attribute. Query hands that row type to CommonQuery, so queries over
 * this view are typed to DTOBasic. The parts are kept in step by hand: each column appears as a
 * constant, a method body string and two attribute arguments.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.BillingAccountList
{
public class SchemaDef
{
	/// <summary>
	/// Matches the name given in DTOBasic's TableOrView and TableName attributes and the string
	/// returned by SchemaName.TableOrViewName, so all four must agree.
	/// </summary>
	public const string TableOrViewName = "BillingAccountList";
	public const string FdGUID = "GUID";
	public const string FdSubscriberGUID = "SubscriberGUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdSubscriber = "Subscriber";
	public const string FdAllowCallCharges = "Allow_Call_Charges";
	public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
	public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
	public const string FdAccountType = "Account_Type";
	/// <summary>
	/// Column strings differ from property names where the view uses underscores: "Site_GUID" and
	/// "Org_GUID" back the properties SiteGUID and OrgGUID, while BillingAddressGUID has no
	/// underscore. This view spells the site key "Site_GUID", unlike the "SiteGUID" column in
	/// BillingAccountNotesView, so code that shares a column name across views can't assume one
	/// spelling.
	/// </summary>
	public const string FdSiteGUID = "Site_GUID";
	public const string FdSiteName = "Site_Name";
	public const string FdOrgGUID = "Org_GUID";
	public const string FdCreatedDate = "Created_Date";
	public const string FdOrganizationName = "Organization_Name";
	public const string FdBillingAddressGUID = "BillingAddressGUID";
             
      
}

public class SchemaName
{

/// <summary>
/// Returns the same literal that prefixes each Fn method's output. The methods don't call it, so
/// the strings must be kept equal by hand.
/// </summary>
public string TableOrViewName() {
	return "BillingAccountList";	
}
public string FnGUID(bool includeTableName = false) {
	  string blah = "GUID";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnSubscriberGUID(bool includeTableName = false) {
	  string blah = "SubscriberGUID";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnAccountNumber(bool includeTableName = false) {
	  string blah = "Account_Number";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnSubscriber(bool includeTableName = false) {
	  string blah = "Subscriber";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
/// <summary>
/// FnAllowCallCharges(true) gives "BillingAccountList.Allow_Call_Charges", and the default false
/// gives "Allow_Call_Charges". Nothing else differs between the two forms.
/// </summary>
public string FnAllowCallCharges(bool includeTableName = false) {
	  string blah = "Allow_Call_Charges";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnAllowOneTimeCharges(bool includeTableName = false) {
	  string blah = "Allow_One_Time_Charges";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnAllowRecurringCharges(bool includeTableName = false) {
	  string blah = "Allow_Recurring_Charges";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnAccountType(bool includeTableName = false) {
	  string blah = "Account_Type";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnSiteGUID(bool includeTableName = false) {
	  string blah = "Site_GUID";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnSiteName(bool includeTableName = false) {
	  string blah = "Site_Name";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnOrgGUID(bool includeTableName = false) {
	  string blah = "Org_GUID";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnCreatedDate(bool includeTableName = false) {
	  string blah = "Created_Date";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnOrganizationName(bool includeTableName = false) {
	  string blah = "Organization_Name";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
public string FnBillingAddressGUID(bool includeTableName = false) {
	  string blah = "BillingAddressGUID";
	if (includeTableName) {
		blah = "BillingAccountList." + blah;
	}
	return blah;
}
                
            
	}

/// <summary>
/// The three Allow flags are non-nullable bool and AccountType is a non-nullable Byte, so a newly
/// built instance reads false and 0 until they are set. GUID starts as Guid.Empty. The other GUID,
/// date and string columns are nullable or reference types and start as null.
/// </summary>
[Serializable]
[TableOrView("BillingAccountList")]
[Unique.Lib.NPoco.TableName("BillingAccountList")]
[Unique.Lib.NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
/// <summary>
/// Returns a shallow, field-by-field copy. No property holds a mutable reference, so edits to the
/// copy don't reach the original.
/// </summary>
public DTOBasic Copy()
{
 return (DTOBasic) MemberwiseClone();
}
///SchemaName:GUID - DataType:System.Guid
[Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
///SchemaName:SubscriberGUID - DataType:System.Guid
[Column("SubscriberGUID")] [Unique.Lib.NPoco.Column("SubscriberGUID")] public System.Guid? SubscriberGUID { get; set; }
///SchemaName:Account_Number - DataType:System.String
[Column("Account_Number")] [Unique.Lib.NPoco.Column("Account_Number")] public String AccountNumber { get; set; }
///SchemaName:Subscriber - DataType:System.String
[Column("Subscriber")] [Unique.Lib.NPoco.Column("Subscriber")] public String Subscriber { get; set; }
///SchemaName:Allow_Call_Charges - DataType:System.Boolean
[Column("Allow_Call_Charges")] [Unique.Lib.NPoco.Column("Allow_Call_Charges")] public bool AllowCallCharges { get; set; }
///SchemaName:Allow_One_Time_Charges - DataType:System.Boolean
[Column("Allow_One_Time_Charges")] [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")] public bool AllowOneTimeCharges { get; set; }
///SchemaName:Allow_Recurring_Charges - DataType:System.Boolean
[Column("Allow_Recurring_Charges")] [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")] public bool AllowRecurringCharges { get; set; }
///SchemaName:Account_Type - DataType:System.Byte
[Column("Account_Type")] [Unique.Lib.NPoco.Column("Account_Type")] public Byte AccountType { get; set; }
///SchemaName:Site_GUID - DataType:System.Guid
[Column("Site_GUID")] [Unique.Lib.NPoco.Column("Site_GUID")] public System.Guid? SiteGUID { get; set; }
///SchemaName:Site_Name - DataType:System.String
[Column("Site_Name")] [Unique.Lib.NPoco.Column("Site_Name")] public String SiteName { get; set; }
///SchemaName:Org_GUID - DataType:System.Guid
[Column("Org_GUID")] [Unique.Lib.NPoco.Column("Org_GUID")] public System.Guid? OrgGUID { get; set; }
///SchemaName:Created_Date - DataType:System.DateTime
[Column("Created_Date")] [Unique.Lib.NPoco.Column("Created_Date")] public DateTime? CreatedDate { get; set; }
///SchemaName:Organization_Name - DataType:System.String
[Column("Organization_Name")] [Unique.Lib.NPoco.Column("Organization_Name")] public String OrganizationName { get; set; }
///SchemaName:BillingAddressGUID - DataType:System.Guid
[Column("BillingAddressGUID")] [Unique.Lib.NPoco.Column("BillingAddressGUID")] public System.Guid? BillingAddressGUID { get; set; }


}


/// <summary>
/// Declares no members of its own, so all query behaviour comes from CommonQuery, closed over this
/// view's DTOBasic.
/// </summary>
public class Query : CommonQuery<DTOBasic>
{
 
}
	
}
