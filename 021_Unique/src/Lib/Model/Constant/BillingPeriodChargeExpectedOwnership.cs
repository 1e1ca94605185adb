/*
 * Supplies the BillingPeriodChargeExpectedOwnership table name and six column names as constants,
 * with Fields gathering them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodChargeExpectedOwnership
    {
        public const string TableName = "BillingPeriodChargeExpectedOwnership";
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.CustomerCodeGUID,
            Field.Customer_Code,
            Field.OrganizationGUID,
            Field.Organization_Name,
            Field.Organization_Path
        };

        public static class Field
        {
            /// <summary>
            /// Each GUID column is followed by readable columns with the same stem:
            /// CustomerCodeGUID by Customer_Code, and OrganizationGUID by Organization_Name and
            /// Organization_Path.
            /// </summary>
            public const string GUID = "GUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Customer_Code = "Customer_Code";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
        }
    }
}
