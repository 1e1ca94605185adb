/*
 * Lists the OrganizationAccountDropdownView view name and its eight column names as constants,
 * mirroring the Column attributes on this view's DTOBasic; SchemaName builds its bare and
 * qualified names from these.
 */
namespace Unique.DTO.View.OrganizationAccountDropdownView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OrganizationAccountDropdownView";
        public const string FdGUID = "GUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdAccountNumber = "Account_Number";
        public const string FdOrganizationCode = "Organization_Code";
        public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdInactive = "Inactive";
    }
}
