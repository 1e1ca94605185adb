/*
 * Names the PortalWorkPackage table and its 37 columns and lists all of them in Fields in
 * declaration order. A row combines request data (number, description, contact, notes, requestor,
 * approval, status and open, close, cancel and completion dates) with package data (action, name,
 * type, component) and GUID columns for package, order, set, circuit, cell phone, two further
 * phones, site, building, organization, subscriber, TCO and account.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalWorkPackage
{
    public const string TableName = "PortalWorkPackage";
    /// <summary>
    /// With 37 entries, OpenDateFormated sits at index 11, right after Project_Open_Date at index
    /// 10; the last entry, AccountGUID, is at index 36.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Request_Number,
        Field.SiteGUID,
        Field.Description,
        Field.SubscriberGUID,
        Field.TCOGuid,
        Field.Contact_Name,
        Field.Contact_Phone,
        Field.Request_Notes,
        Field.Project_Close_Date,
        Field.Project_Open_Date,
        Field.OpenDateFormated,
        Field.Package_Action,
        Field.Package_Name,
        Field.Package_Type,
        Field.Component_Type,
        Field.Package_Component,
        Field.Requires_Approval,
        Field.Requestor,
        Field.PackageGUID,
        Field.OrderGUID,
        Field.SetMainGUID,
        Field.CircuitGUID,
        Field.CellPhoneGUID,
        Field.Cancel_Date,
        Field.Completion_Date,
        Field.BuildingGUID,
        Field.Cell_Number,
        Field.Circuit,
        Field.Telephone_Number,
        Field.cairs_order_number,
        Field.Approval_Notes,
        Field.Status,
        Field.AS5300PhoneGUID,
        Field.CiscoPhoneGUID,
        Field.OrganizationGUID,
        Field.AccountGUID
    };

    /// <summary>
    /// Each value equals its identifier; as const strings they are compiled into every reader, so a
    /// changed value reaches another assembly only when it is rebuilt.
    /// </summary>
    public static class Field
    {
        public const string GUID = "GUID";
        public const string Request_Number = "Request_Number";
        public const string SiteGUID = "SiteGUID";
        public const string Description = "Description";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string TCOGuid = "TCOGuid";
        public const string Contact_Name = "Contact_Name";
        public const string Contact_Phone = "Contact_Phone";
        public const string Request_Notes = "Request_Notes";
        public const string Project_Close_Date = "Project_Close_Date";
        public const string Project_Open_Date = "Project_Open_Date";
        /// <summary>
        /// The identifier and its string both use this spelling with a single t.
        /// </summary>
        public const string OpenDateFormated = "OpenDateFormated";
        public const string Package_Action = "Package_Action";
        public const string Package_Name = "Package_Name";
        public const string Package_Type = "Package_Type";
        public const string Component_Type = "Component_Type";
        public const string Package_Component = "Package_Component";
        public const string Requires_Approval = "Requires_Approval";
        public const string Requestor = "Requestor";
        public const string PackageGUID = "PackageGUID";
        public const string OrderGUID = "OrderGUID";
        public const string SetMainGUID = "SetMainGUID";
        public const string CircuitGUID = "CircuitGUID";
        public const string CellPhoneGUID = "CellPhoneGUID";
        public const string Cancel_Date = "Cancel_Date";
        public const string Completion_Date = "Completion_Date";
        public const string BuildingGUID = "BuildingGUID";
        public const string Cell_Number = "Cell_Number";
        public const string Circuit = "Circuit";
        public const string Telephone_Number = "Telephone_Number";
        /// <summary>
        /// cairs_order_number is the only all-lowercase name in this class, and the value matches
        /// the identifier case for case.
        /// </summary>
        public const string cairs_order_number = "cairs_order_number";
        public const string Approval_Notes = "Approval_Notes";
        public const string Status = "Status";
        public const string AS5300PhoneGUID = "AS5300PhoneGUID";
        public const string CiscoPhoneGUID = "CiscoPhoneGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string AccountGUID = "AccountGUID";
    }
}
