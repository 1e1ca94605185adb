/*
 * Holds the BilledAssignmentAccounts table name and the column name behind each record property;
 * SchemaName and the mapping attributes read these constants.
 */
namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledAssignmentAccounts";

        public const string FdGUID = "GUID";
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
        public const string FdChargeType = "ChargeType";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        /// <summary>
        /// Column names can differ from property names: BillingStartDate maps to
        /// Billing_Start_Date.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
    }
}
