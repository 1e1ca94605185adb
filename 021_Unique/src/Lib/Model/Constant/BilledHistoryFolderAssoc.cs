/*
 * Names the BilledHistoryFolderAssoc table and its four columns, GUID, BillingAccountGUID,
 * BilledHistoryGUID and Folder_Name, which Fields lists in that order. BillingAccountFolderAssoc
 * has the same columns except BilledHistoryGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryFolderAssoc
    {
        public const string TableName = "BilledHistoryFolderAssoc";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Folder_Name = "Folder_Name";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.BilledHistoryGUID,
            Field.Folder_Name,
        };
    }
}
