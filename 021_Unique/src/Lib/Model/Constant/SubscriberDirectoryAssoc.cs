/*
 * Gives the SubscriberDirectoryAssoc table name and its three column names, GUID,
 * SubscriberMainGUID and DirectoryLineGUID, both as the ordered Fields array and as named Field
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class SubscriberDirectoryAssoc
	{
        public const string TableName = "SubscriberDirectoryAssoc";
 
        public static readonly string[] Fields =
        {
            "GUID",
            "SubscriberMainGUID",
            "DirectoryLineGUID",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SubscriberMainGUID = "SubscriberMainGUID";
            public const string DirectoryLineGUID = "DirectoryLineGUID";
        }
    }
}
