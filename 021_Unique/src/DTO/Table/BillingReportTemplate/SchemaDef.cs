/*
 * Lists the BillingReportTemplate table name and its column names as string constants. Code refers
 * to these names instead of repeating the literals. Most column names separate words with
 * underscores, while the key and reference columns are written joined together.
 */
namespace Unique.DTO.Table.BillingReportTemplate
{
    public class SchemaDef
    {
        /// <summary>
        /// Being const, this value is compiled into callers, so changing it needs a rebuild of
        /// every assembly that uses it.
        /// </summary>
        public const string TableOrViewName = "BillingReportTemplate";

        public const string FdGUID = "GUID";

        public const string FdReportName = "Report_Name";

        public const string FdHeadingText = "Heading_Text";

        public const string FdReportSelection = "Report_Selection";

        public const string FdFiscalYear = "Fiscal_Year";

        public const string FdStartBillingEndDate = "Start_Billing_End_Date";

        public const string FdEndBillingEndDate = "End_Billing_End_Date";

        public const string FdReportDetail = "Report_Detail";

        public const string FdExcludeZeroCost = "Exclude_Zero_Cost";

        public const string FdExcludeOfficial = "Exclude_Official";

        public const string FdExcludeUnofficial = "Exclude_Unofficial";

        public const string FdShowSeparateCallTypes = "Show_Separate_Call_Types";

        public const string FdShowSeparateVendorCharges = "Show_Separate_Vendor_Charges";

        /// <summary>
        /// The columns BillingAccountGUID, TCOGuid, OrganizationGUID, AccountCategoryGUID and
        /// BilledHistoryGUID have no underscores. Their letter case also differs from one to
        /// another, as TCOGuid shows against the others. Each value must match the column exactly
        /// as spelled here.
        /// </summary>
        public const string FdBillingAccountGUID = "BillingAccountGUID";

        public const string FdTCOGuid = "TCOGuid";

        public const string FdOrganizationGUID = "OrganizationGUID";

        public const string FdOrganizationLimitScope = "Organization_Limit_Scope";

        public const string FdAccountCategoryGUID = "AccountCategoryGUID";

        public const string FdMissionFunded = "Mission_Funded";

        public const string FdBilledHistoryGUID = "BilledHistoryGUID";

        public const string FdPortalGenerationOption = "Portal_Generation_Option";

    }
}
