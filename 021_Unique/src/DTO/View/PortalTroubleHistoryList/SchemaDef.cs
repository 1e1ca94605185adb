/*
 * Holds the PortalTroubleHistoryList view name and its twenty column names as compile-time
 * constants usable as attribute arguments. Each constant is named Fd plus the column name with
 * underscores removed, keeping the column's own casing. For example, FdClosedate holds
 * "Close_date", with its lower-case d, while FdOpenDate holds "Open_Date". Query text built from
 * these must match the column spelling exactly.
 */
namespace Unique.DTO.View.PortalTroubleHistoryList
{ 

    public class SchemaDef
    {

       public const string TableOrViewName = "PortalTroubleHistoryList";


       public const string FdGUID = "GUID";
 
 
       public const string FdOrderNumber = "Order_Number";
 
 
       public const string FdClosedate = "Close_date";
 
 
       public const string FdOrganization = "Organization";
 
 
       public const string FdSite = "Site";
 
 
       public const string FdReportedBy = "Reported_By";
 
 
       public const string FdOpenDate = "Open_Date";
 
 
       public const string FdBuilding = "Building";
 
 
       public const string FdWorkFlowName = "WorkFlow_Name";
 
 
       public const string FdTroubleDescription = "Trouble_Description";
 
 
       public const string FdSubscriberGUID = "SubscriberGUID";
 
 
       public const string FdContactName = "Contact_Name";
 
 
       public const string FdContactPhone = "Contact_Phone";
 
 
       public const string FdPortalRequest = "Portal_Request";
 
 
       public const string FdSiteGUID = "SiteGUID";
 
 
       public const string FdOrgGUID = "OrgGUID";
 
 
       public const string FdBillingAccountGUID = "BillingAccountGUID";
 
 
       public const string FdPortalCreatedByUserGUID = "PortalCreatedByUserGUID";
 
 
       public const string FdTCOGuid = "TCOGuid";
 
 
       public const string FdStatus = "Status";
 
    }
  }
