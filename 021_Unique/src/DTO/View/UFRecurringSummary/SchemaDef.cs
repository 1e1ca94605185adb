/*
 * Holds the UFRecurringSummary view name and its column names as compile-time constants, so
 * queries can name its columns without repeating string literals.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase;
namespace  Unique.DTO.View.UFRecurringSummary
{
    public class SchemaDef
    {
        /// <summary>
        /// Each Fd constant must match the view's column exactly, underscores included, because
        /// nothing here checks it against the database.
        /// </summary>
        public const string TableOrViewName = "UFRecurringSummary";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSiteCode = "Site_Code";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrgAbbreviation = "Org_Abbreviation";
        public const string FdTypeOfServiceID = "Type_Of_Service_ID";
        public const string FdCharge = "Charge";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdFundingType = "Funding_Type";
        public const string FdDescription = "Description";
    
    }
}
