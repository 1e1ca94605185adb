/*
 * Holds the vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID name and its single column,
 * BilledHistoryGUID, as a one-entry array and a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID
    {
        public const string TableName = "vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID";

        public static readonly string[] Fields = new string[] { "BilledHistoryGUID" };

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
        }
    }
}
