/*
 * Names the BillingAccountBySiteAndOrg table and its four columns. Its organization column is
 * OrgGUID, not the OrganizationGUID used by other tables in this namespace.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountBySiteAndOrg
    {
        public const string TableName = "BillingAccountBySiteAndOrg";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string SiteGUID = "SiteGUID";
            public const string OrgGUID = "OrgGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Account_Number,
            Field.SiteGUID,
            Field.OrgGUID,
        };
    }
}
