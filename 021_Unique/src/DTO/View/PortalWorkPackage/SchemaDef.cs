/*
 * Holds the PortalWorkPackage view name and each of its column names as constants. DTOBasic in
 * this namespace reads them in its NPoco Column attributes, while its other Column attribute and
 * the SchemaName Fn methods repeat the same text as literals. A column rename therefore has to be
 * made here and in both of those places. Each constant is Fd plus the column name with underscores
 * dropped.
 */
namespace Unique.DTO.View.PortalWorkPackage
{ 
    public class SchemaDef
    {

       public const string TableOrViewName = "PortalWorkPackage";


       public const string FdGUID = "GUID";
 
 
       public const string FdRequestNumber = "Request_Number";
 
 
       public const string FdSiteGUID = "SiteGUID";
 
 
       public const string FdDescription = "Description";
 
 
       public const string FdSubscriberGUID = "SubscriberGUID";
 
 
       public const string FdTCOGuid = "TCOGuid";
 
 
       public const string FdContactName = "Contact_Name";
 
 
       public const string FdContactPhone = "Contact_Phone";
 
 
       public const string FdRequestNotes = "Request_Notes";
 
 
       public const string FdProjectCloseDate = "Project_Close_Date";
 
 
       public const string FdProjectOpenDate = "Project_Open_Date";
 
 
       /// <summary>
       /// The column name keeps its own spelling, so the constant and any query text must use
       /// "OpenDateFormated" exactly as written.
       /// </summary>
       public const string FdOpenDateFormated = "OpenDateFormated";
 
 
       public const string FdPackageAction = "Package_Action";
 
 
       public const string FdPackageName = "Package_Name";
 
 
       public const string FdPackageType = "Package_Type";
 
 
       public const string FdComponentType = "Component_Type";
 
 
       public const string FdPackageComponent = "Package_Component";
 
 
       public const string FdRequiresApproval = "Requires_Approval";
 
 
       public const string FdRequestor = "Requestor";
 
 
       public const string FdPackageGUID = "PackageGUID";
 
 
       public const string FdOrderGUID = "OrderGUID";
 
 
       public const string FdSetMainGUID = "SetMainGUID";
 
 
       public const string FdCircuitGUID = "CircuitGUID";
 
 
       public const string FdCellPhoneGUID = "CellPhoneGUID";
 
 
       public const string FdCancelDate = "Cancel_Date";
 
 
       public const string FdCompletionDate = "Completion_Date";
 
 
       public const string FdBuildingGUID = "BuildingGUID";
 
 
       public const string FdCellNumber = "Cell_Number";
 
 
       public const string FdCircuit = "Circuit";
 
 
       public const string FdTelephoneNumber = "Telephone_Number";
 
 
       /// <summary>
       /// This column is all lower case, and the constant keeps that casing after Fd rather than
       /// following the capitalised pattern of the others.
       /// </summary>
       public const string Fdcairsordernumber = "cairs_order_number";
 
 
       public const string FdApprovalNotes = "Approval_Notes";
 
 
       public const string FdStatus = "Status";
 
 
       public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";
 
 
       public const string FdCiscoPhoneGUID = "CiscoPhoneGUID";
 
 
       public const string FdOrganizationGUID = "OrganizationGUID";
 
 
       public const string FdAccountGUID = "AccountGUID";
 
    }
  }
