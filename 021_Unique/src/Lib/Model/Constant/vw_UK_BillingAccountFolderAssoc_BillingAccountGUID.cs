/*
 * Holds the vw_UK_BillingAccountFolderAssoc_BillingAccountGUID name and its single column,
 * BillingAccountGUID, as a one-entry array and a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_BillingAccountFolderAssoc_BillingAccountGUID
    {
        public const string TableName = "vw_UK_BillingAccountFolderAssoc_BillingAccountGUID";

        public static readonly string[] Fields = new string[] { "BillingAccountGUID" };

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
        }
    }
}
