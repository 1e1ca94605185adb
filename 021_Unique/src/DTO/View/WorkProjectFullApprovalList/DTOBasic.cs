/*
 * Describes one row of the WorkProjectFullApprovalList view. SchemaDef lists the column names as
 * constants, and DTOBasic holds one property per column, each tagged with that name for both the
 * reflection layer and NPoco. Property names drop the underscores of the column names, so it is
 * the attributes, not the property names, that decide which column fills which property. DTOBasic
 * also implements GUIDField and offers a shallow Copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//@[betsAddUsingView]
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectFullApprovalList
{
      //constants for the view fields.
	public class SchemaDef
	{
		/// <summary>
		/// This constant list has to stay in step with the attribute literals below: each Fd
		/// constant's value equals the string passed to the two column attributes of one property.
		/// </summary>
		public const string TableOrViewName = "WorkProjectFullApprovalList";
		public const string FdGUID = "GUID";
		public const string FdRequestNumber = "Request_Number";
		public const string FdSite = "Site";
		public const string FdOrganization = "Organization";
		public const string FdBuilding = "Building";
		public const string FdOpenDate = "Open_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSubscriberName = "Subscriber_Name";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
		public const string FdRMTotApproved = "RM_Tot_Approved";
		public const string FdRMTotNoApprovalNeeded = "RM_Tot_No_Approval_Needed";
		public const string FdRMTotPending = "RM_Tot_Pending";
		public const string FdRMTotRejected = "RM_Tot_Rejected";
		public const string FdComponentNumberorName = "Component_Number_or_Name";
		public const string FdOrderStatus = "Order_Status";
	}

    /// <summary>
    /// ExplicitColumns limits NPoco to the properties tagged with Column. The TableName and
    /// TableOrViewAttribute values repeat SchemaDef.TableOrViewName, so they have to change
    /// together with it.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [TableOrViewAttribute("WorkProjectFullApprovalList")]
    [TableName("WorkProjectFullApprovalList")]
	public class DTOBasic:IDTOBase, GUIDField
	{
       //@[betsAddConstInterface]

//All GUID Fields have to have ColumnAttribute set up 
[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
[Unique.Lib.NPoco.Column("GUID")]
public System.Guid GUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Request_Number")]
[Unique.Lib.NPoco.Column("Request_Number")]
public string RequestNumber {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
[Unique.Lib.NPoco.Column("Site")]
public string Site {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization")]
[Unique.Lib.NPoco.Column("Organization")]
public string Organization {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Building")]
[Unique.Lib.NPoco.Column("Building")]
public string Building {get;set;}
/// <summary>
/// OpenDate is non-nullable while CloseDate is nullable, so a row can carry an open date with no
/// close date.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Open_Date")]
[Unique.Lib.NPoco.Column("Open_Date")]
public DateTime OpenDate {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Close_Date")]
[Unique.Lib.NPoco.Column("Close_Date")]
public DateTime? CloseDate {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
[Unique.Lib.NPoco.Column("SubscriberGUID")]
public System.Guid? SubscriberGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Name")]
[Unique.Lib.NPoco.Column("Subscriber_Name")]
public string SubscriberName {get;set;}
/// <summary>
/// SiteGUID is a plain Guid, whereas OrganizationGUID and BuildingGUID are nullable, so the site
/// key is the only one of these three typed as always present.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
[Unique.Lib.NPoco.Column("SiteGUID")]
public System.Guid SiteGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
[Unique.Lib.NPoco.Column("OrganizationGUID")]
public System.Guid? OrganizationGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
[Unique.Lib.NPoco.Column("BuildingGUID")]
public System.Guid? BuildingGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("ResourceManagerGUID")]
[Unique.Lib.NPoco.Column("ResourceManagerGUID")]
public System.Guid? ResourceManagerGUID {get;set;}
/// <summary>
/// The four RM_Tot counts are nullable ints, so null and zero are distinct values here. Code that
/// sums them has to decide how to treat a null.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("RM_Tot_Approved")]
[Unique.Lib.NPoco.Column("RM_Tot_Approved")]
public int? RMTotApproved {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("RM_Tot_No_Approval_Needed")]
[Unique.Lib.NPoco.Column("RM_Tot_No_Approval_Needed")]
public int? RMTotNoApprovalNeeded {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("RM_Tot_Pending")]
[Unique.Lib.NPoco.Column("RM_Tot_Pending")]
public int? RMTotPending {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("RM_Tot_Rejected")]
[Unique.Lib.NPoco.Column("RM_Tot_Rejected")]
public int? RMTotRejected {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Component_Number_or_Name")]
[Unique.Lib.NPoco.Column("Component_Number_or_Name")]
public string ComponentNumberorName {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Order_Status")]
[Unique.Lib.NPoco.Column("Order_Status")]
public byte? OrderStatus {get;set;}
   
	       //@[beforeAddCustomCodes]
        public DTOBasic Copy()
        {
            // Makes a shallow copy through MemberwiseClone. All properties are value types or
            // strings, so the clone shares no mutable state with its source.
            return (DTOBasic)this.MemberwiseClone();
        }
		//@[betsAddCustomCodes]
	}
}
