/*
 * Lists the OrganizationPathWithAccountAssoc view name and its sixteen column names, one per
 * DTOBasic property, in database spelling. SchemaName reads these to build bare or qualified
 * names, so a renamed column must change here and in both attributes of the matching property.
 */
namespace Unique.DTO.View.OrganizationPathWithAccountAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OrganizationPathWithAccountAssoc";
        public const string FdGUID = "GUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdAbbreviation = "Abbreviation";
        public const string FdCode = "Code";
        public const string FdAccountNumber = "Account_Number";
        public const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
        public const string FdOrganizationLevel = "Organization_Level";
        public const string FdSortPosition = "Sort_Position";
        public const string FdOrgMisc1 = "Org_Misc_1";
        public const string FdOrgMisc2 = "Org_Misc_2";
        public const string FdOrgMisc3 = "Org_Misc_3";
        public const string FdOrgMisc4 = "Org_Misc_4";
        public const string FdOrgMisc5 = "Org_Misc_5";
        public const string FdBillingRollup = "Billing_Rollup";
        public const string FdInactive = "Inactive";
    }
}
