/*
 * Holds the table name and the two column names of a table that pairs
 * BillingPeriodImportedCallGUID with BillingRunGUID; Fields lists both and has no column named
 * GUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingImportedCallRebilled
    {
        public const string TableName = "BillingImportedCallRebilled";
        public static readonly string[] Fields = new[]
        {
            Field.BillingPeriodImportedCallGUID,
            Field.BillingRunGUID
        };

        public static class Field
        {
            public const string BillingPeriodImportedCallGUID = "BillingPeriodImportedCallGUID";
            public const string BillingRunGUID = "BillingRunGUID";
        }
    }
}
