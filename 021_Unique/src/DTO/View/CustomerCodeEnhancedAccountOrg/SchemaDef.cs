/*
 * Holds compile-time string constants that name the CustomerCodeEnhancedAccountOrg view and its
 * columns, so code can refer to them without repeating literals; nothing here holds state.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeEnhancedAccountOrg
{
    /// <summary>
    /// Because these are const fields, their values are copied into each calling assembly at
    /// compile time, so renaming a column here needs those callers rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CustomerCodeEnhancedAccountOrg";
        public const string FdGUID = "GUID";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdCloseDate = "Close_Date";
        public const string FdCustomerName = "Customer_Name";
        public const string FdPrimaryContactNumber = "Primary_Contact_Number";
        public const string FdEmailAddress = "Email_Address";
        public const string FdSite = "Site";
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// Organization_Name and Organization_Path are the columns this view lists beyond the
        /// CustomerCodeEnhancedActiveAccounts schema.
        /// </summary>
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFiscalYearName = "Fiscal_Year_Name";
        public const string FdBillingSequence = "Billing_Sequence";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
    }
}
