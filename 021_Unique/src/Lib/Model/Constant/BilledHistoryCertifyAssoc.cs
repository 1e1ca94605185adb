/*
 * Names the BilledHistoryCertifyAssoc table and its two columns, BilledHistoryGUID and
 * BillCertifyGUID. The class declares no GUID column of its own.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryCertifyAssoc
    {
        public const string TableName = "BilledHistoryCertifyAssoc";

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string BillCertifyGUID = "BillCertifyGUID";
        }

        public static readonly string[] Fields =
        {
            Field.BilledHistoryGUID,
            Field.BillCertifyGUID,
        };
    }
}
