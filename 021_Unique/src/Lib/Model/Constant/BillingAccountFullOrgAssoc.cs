/*
 * Names the BillingAccountFullOrgAssoc table and its two columns, BillingAccountGUID and
 * OrganizationGUID. The class declares no GUID column of its own.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountFullOrgAssoc
    {
        public const string TableName = "BillingAccountFullOrgAssoc";

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string OrganizationGUID = "OrganizationGUID";
        }

        public static readonly string[] Fields =
        {
            Field.BillingAccountGUID,
            Field.OrganizationGUID,
        };
    }
}
