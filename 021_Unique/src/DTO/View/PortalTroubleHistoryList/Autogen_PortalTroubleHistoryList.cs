/*
 * Maps the PortalTroubleHistoryList view. Its rows carry an order number, open and close dates,
 * organization, site, building, reporter, contact name and phone, workflow name, trouble
 * description, request text and status, plus several GUID links. SchemaName returns each of the
 * twenty column names, optionally prefixed with the view name. Here these names are available only
 * through instance methods, not as constants. DTOBasic maps the same twenty columns through paired
 * Column attributes, and Query binds CommonQuery to DTOBasic.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTroubleHistoryList {
/// <summary>
/// SchemaName has no fields and each method builds its string afresh, so one instance can be shared
/// freely.
/// </summary>
public class SchemaName {
	public string TableOrViewName(){
		return "PortalTroubleHistoryList";
	}
	public string FnGUID(bool includeTableName=false)
	{
		string s = "GUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnOrderNumber(bool includeTableName=false)
	{
		string s = "Order_Number";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnClosedate(bool includeTableName=false)
	{
		// The column is Close_date with a lower-case d, while its counterpart is Open_Date, so
		// FnClosedate(true) returns "PortalTroubleHistoryList.Close_date".
		string s = "Close_date";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnOrganization(bool includeTableName=false)
	{
		string s = "Organization";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnSite(bool includeTableName=false)
	{
		string s = "Site";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnReportedBy(bool includeTableName=false)
	{
		string s = "Reported_By";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnOpenDate(bool includeTableName=false)
	{
		string s = "Open_Date";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnBuilding(bool includeTableName=false)
	{
		string s = "Building";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnWorkFlowName(bool includeTableName=false)
	{
		string s = "WorkFlow_Name";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnTroubleDescription(bool includeTableName=false)
	{
		string s = "Trouble_Description";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnContactName(bool includeTableName=false)
	{
		string s = "Contact_Name";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnContactPhone(bool includeTableName=false)
	{
		string s = "Contact_Phone";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnPortalRequest(bool includeTableName=false)
	{
		string s = "Portal_Request";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnSiteGUID(bool includeTableName=false)
	{
		string s = "SiteGUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnOrgGUID(bool includeTableName=false)
	{
		string s = "OrgGUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnBillingAccountGUID(bool includeTableName=false)
	{
		string s = "BillingAccountGUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnPortalCreatedByUserGUID(bool includeTableName=false)
	{
		string s = "PortalCreatedByUserGUID";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnTCOGuid(bool includeTableName=false)
	{
		// This column keeps its mixed casing, TCOGuid, unlike the GUID suffix used by the other
		// key columns.
		string s = "TCOGuid";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
	public string FnStatus(bool includeTableName=false)
	{
		string s = "Status";
		if(includeTableName)
			s = ""+"PortalTroubleHistoryList"+"."+s;
		return s;
	}
}

/// <summary>
/// Of the seven Guid properties, only GUID and SiteGUID are non-nullable; the other five, along
/// with both dates, can be null, and every text column maps to a string.
/// </summary>
[Serializable]
[TableOrView("PortalTroubleHistoryList")]
[TableName("PortalTroubleHistoryList")]
[ExplicitColumns]
public class DTOBasic: IDTOBase,GUIDField {
	[Unique.Lib.NPoco.Column("GUID")]
	[Unique.Utilities.DTO.Reflection.Column("GUID")]
	public Guid GUID {get;set;}
	[Unique.Lib.NPoco.Column("Order_Number")]
	[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
	public string OrderNumber {get;set;}
	/// <summary>
	/// Closedate is nullable, so code that compares or formats it must check HasValue first.
	/// </summary>
	[Unique.Lib.NPoco.Column("Close_date")]
	[Unique.Utilities.DTO.Reflection.Column("Close_date")]
	public DateTime? Closedate {get;set;}
	[Unique.Lib.NPoco.Column("Organization")]
	[Unique.Utilities.DTO.Reflection.Column("Organization")]
	public string Organization {get;set;}
	[Unique.Lib.NPoco.Column("Site")]
	[Unique.Utilities.DTO.Reflection.Column("Site")]
	public string Site {get;set;}
	[Unique.Lib.NPoco.Column("Reported_By")]
	[Unique.Utilities.DTO.Reflection.Column("Reported_By")]
	public string ReportedBy {get;set;}
	[Unique.Lib.NPoco.Column("Open_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Open_Date")]
	public DateTime? OpenDate {get;set;}
	[Unique.Lib.NPoco.Column("Building")]
	[Unique.Utilities.DTO.Reflection.Column("Building")]
	public string Building {get;set;}
	[Unique.Lib.NPoco.Column("WorkFlow_Name")]
	[Unique.Utilities.DTO.Reflection.Column("WorkFlow_Name")]
	public string WorkFlowName {get;set;}
	[Unique.Lib.NPoco.Column("Trouble_Description")]
	[Unique.Utilities.DTO.Reflection.Column("Trouble_Description")]
	public string TroubleDescription {get;set;}
	/// <summary>
	/// SubscriberGUID is nullable here, while the TCO charge views in this document declare it as a
	/// plain Guid, so joins or filters across them must allow for null.
	/// </summary>
	[Unique.Lib.NPoco.Column("SubscriberGUID")]
	[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
	public Guid? SubscriberGUID {get;set;}
	[Unique.Lib.NPoco.Column("Contact_Name")]
	[Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
	public string ContactName {get;set;}
	[Unique.Lib.NPoco.Column("Contact_Phone")]
	[Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
	public string ContactPhone {get;set;}
	[Unique.Lib.NPoco.Column("Portal_Request")]
	[Unique.Utilities.DTO.Reflection.Column("Portal_Request")]
	public string PortalRequest {get;set;}
	/// <summary>
	/// SiteGUID is a plain Guid, so this DTO has no way to represent a row without a site value.
	/// </summary>
	[Unique.Lib.NPoco.Column("SiteGUID")]
	[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
	public Guid SiteGUID {get;set;}
	[Unique.Lib.NPoco.Column("OrgGUID")]
	[Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
	public Guid? OrgGUID {get;set;}
	[Unique.Lib.NPoco.Column("BillingAccountGUID")]
	[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
	public Guid? BillingAccountGUID {get;set;}
	[Unique.Lib.NPoco.Column("PortalCreatedByUserGUID")]
	[Unique.Utilities.DTO.Reflection.Column("PortalCreatedByUserGUID")]
	public Guid? PortalCreatedByUserGUID {get;set;}
	[Unique.Lib.NPoco.Column("TCOGuid")]
	[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
	public Guid? TCOGuid {get;set;}
	[Unique.Lib.NPoco.Column("Status")]
	[Unique.Utilities.DTO.Reflection.Column("Status")]
	public string Status {get;set;}
	public DTOBasic Copy()
	{
		// A shallow copy is enough, because each of the twenty properties is a value type, a
		// nullable value type or an immutable string.
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// This class is empty and only ties CommonQuery to this view's DTOBasic.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
