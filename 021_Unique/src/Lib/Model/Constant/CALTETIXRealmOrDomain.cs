/*
 * Names the CALTETIXRealmOrDomain table and its two columns; CALTETIXStationAuthorization carries
 * a CALTETIXRealmOrDomainGUID column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXRealmOrDomain
    {
        public const string TableName = "CALTETIXRealmOrDomain";

        public static readonly string[] Fields = new string[] { "GUID", "CALTETIX_Realm_or_Domain" };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// The column writes "or" in lower case, unlike the table name.
            /// </summary>
            public const string CALTETIX_Realm_or_Domain = "CALTETIX_Realm_or_Domain";
        }
    }
}
