/*
 * Names the CALTETIXStationAuthorization table and its nine columns, given once as the Fields
 * array and again as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXStationAuthorization
    {
        /// <summary>
        /// This is one of several tables that carry a CALTETIXStationGUID column, along with
        /// CALTETIXStationLineParameter and the two station config-file tables.
        /// </summary>
        public const string TableName = "CALTETIXStationAuthorization";

        /// <summary>
        /// There is no SwitchGUID column, and CALTETIXRealmOrDomainGUID is the
        /// CALTETIXRealmOrDomain table name with GUID appended. Besides GUID, Save_To_Config_File
        /// is the only column without a CALTETIX prefix.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXStationGUID", "CALTETIX_Use_Authorization", "CALTETIX_Authorization_Account", "CALTETIX_Authorization_Password", "CALTETIXRealmOrDomainGUID", "CALTETIX_Authorization_Algorithm", "CALTETIX_Authorization_Type", "Save_To_Config_File" };


        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIX_Use_Authorization = "CALTETIX_Use_Authorization";
            public const string CALTETIX_Authorization_Account = "CALTETIX_Authorization_Account";
            public const string CALTETIX_Authorization_Password = "CALTETIX_Authorization_Password";
            public const string CALTETIXRealmOrDomainGUID = "CALTETIXRealmOrDomainGUID";
            public const string CALTETIX_Authorization_Algorithm = "CALTETIX_Authorization_Algorithm";
            public const string CALTETIX_Authorization_Type = "CALTETIX_Authorization_Type";
            /// <summary>
            /// This is Fields[8]; a new column appended to Fields must also be appended to Field to
            /// keep the two orders equal.
            /// </summary>
            public const string Save_To_Config_File = "Save_To_Config_File";
        }
    }
}
