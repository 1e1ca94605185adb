/*
 * Names the PortalTroubleHistoryList table and its twenty columns and lists them in Fields in
 * declaration order. The columns hold an order number, open and close dates, reporter and contact
 * details, a description, a workflow name, status, Organization, Site and Building values, and
 * GUID links to subscriber, site, organization, billing account, creating portal user and TCO.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalTroubleHistoryList
{
    public const string TableName = "PortalTroubleHistoryList";
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Order_Number,
        Field.Close_date,
        Field.Organization,
        Field.Site,
        Field.Reported_By,
        Field.Open_Date,
        Field.Building,
        Field.WorkFlow_Name,
        Field.Trouble_Description,
        Field.SubscriberGUID,
        Field.Contact_Name,
        Field.Contact_Phone,
        Field.Portal_Request,
        Field.SiteGUID,
        Field.OrgGUID,
        Field.BillingAccountGUID,
        Field.PortalCreatedByUserGUID,
        Field.TCOGuid,
        Field.Status
    };

    public static class Field
    {
        public const string GUID = "GUID";
        public const string Order_Number = "Order_Number";
        /// <summary>
        /// Close_date keeps a lowercase d while Open_Date is capitalized; each constant holds the
        /// spelling shown.
        /// </summary>
        public const string Close_date = "Close_date";
        public const string Organization = "Organization";
        public const string Site = "Site";
        public const string Reported_By = "Reported_By";
        public const string Open_Date = "Open_Date";
        public const string Building = "Building";
        public const string WorkFlow_Name = "WorkFlow_Name";
        public const string Trouble_Description = "Trouble_Description";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Contact_Name = "Contact_Name";
        public const string Contact_Phone = "Contact_Phone";
        public const string Portal_Request = "Portal_Request";
        public const string SiteGUID = "SiteGUID";
        /// <summary>
        /// The organization key here is OrgGUID, not the OrganizationGUID used by the inventory and
        /// work package classes.
        /// </summary>
        public const string OrgGUID = "OrgGUID";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string PortalCreatedByUserGUID = "PortalCreatedByUserGUID";
        public const string TCOGuid = "TCOGuid";
        public const string Status = "Status";
    }
}
