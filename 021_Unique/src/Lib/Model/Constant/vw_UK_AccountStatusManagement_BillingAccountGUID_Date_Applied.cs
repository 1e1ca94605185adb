/*
 * Holds the vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied name and its two column
 * names, BillingAccountGUID and Date_Applied, which are also the two parts that end the name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied
    {
        public const string TableName = "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied";

        public static readonly string[] Fields = new string[] { "BillingAccountGUID", "Date_Applied"
        };

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Date_Applied = "Date_Applied";
        }
    }
}
