/*
 * Names the BillingAccountCurrentStatus table and its three columns, GUID, Current_Status and
 * Effective_Date, which Fields lists in that order with each value equal to its identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountCurrentStatus
    {
        public const string TableName = "BillingAccountCurrentStatus";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Current_Status = "Current_Status";
            public const string Effective_Date = "Effective_Date";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Current_Status,
            Field.Effective_Date,
        };
    }
}
