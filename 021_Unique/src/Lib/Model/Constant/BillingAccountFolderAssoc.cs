/*
 * Names the BillingAccountFolderAssoc table and its three columns, GUID, BillingAccountGUID and
 * Folder_Name, which Fields repeats in that order with values equal to identifiers.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountFolderAssoc
    {
        public const string TableName = "BillingAccountFolderAssoc";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Folder_Name = "Folder_Name";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.Folder_Name,
        };
    }
}
