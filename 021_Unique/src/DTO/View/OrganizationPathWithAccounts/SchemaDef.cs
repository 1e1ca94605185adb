namespace Unique.DTO.View.OrganizationPathWithAccounts
{
    /// <summary>
    /// Holds the OrganizationPathWithAccounts view name and its nine column names, one per DTOBasic
    /// property, in database spelling; SchemaName builds bare or view-qualified names from them.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "OrganizationPathWithAccounts";
        public const string FdGUID = "GUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdAccountNumber = "Account_Number";
        public const string FdTCO = "TCO";
        public const string FdOrganizationCode = "Organization_Code";
        public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdInactive = "Inactive";
    }
}
