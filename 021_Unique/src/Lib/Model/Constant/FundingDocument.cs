/*
 * Names the FundingDocument table and its two columns, GUID and BillingAccountFundingGUID, both as
 * an ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class FundingDocument
    {
        public const string TableName = "FundingDocument";

        public static readonly string[] Fields = new string[] {
            "GUID",
            "BillingAccountFundingGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountFundingGUID = "BillingAccountFundingGUID";
        }
    }
}
