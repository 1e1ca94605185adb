/*
 * Keeps the BulkAssignedAccountChange view name and its twelve column names as const strings.
 * These are the values read by DTOBasic's Column attributes and by SchemaName's methods.
 */
using System.Data.SqlTypes;


namespace Unique.DTO.View.BulkAssignedAccountChange
{
    public class SchemaDef
    {
        /// <summary>
        /// Must equal the literal in DTOBasic's TableOrView and TableName attributes and the string
        /// that SchemaName.TableOrViewName returns.
        /// </summary>
        public const string TableOrViewName = "BulkAssignedAccountChange";

        public const string FdGUID = "GUID";
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdItemType = "Item_Type";
        public const string FdChargeType = "ChargeType";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdBillToDate = "Bill_To_Date";
    }
}
