/*
 * Names the BillingAccountCategory table and its two columns, GUID and Category, which Fields
 * lists in that order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountCategory
    {
        public const string TableName = "BillingAccountCategory";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Category = "Category";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Category,
        };
    }
}
