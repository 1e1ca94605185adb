/*
 * Names the PreventiveMaintenanceJobAuthCodeAssoc table and its three columns, which link a job
 * GUID to an AuthorizationCodeGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAuthCodeAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobAuthCodeAssoc";

        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "AuthorizationCodeGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            /// <summary>
            /// The column name spells out AuthorizationCode, while the table name shortens it to
            /// AuthCode.
            /// </summary>
            public const string AuthorizationCodeGuid = "AuthorizationCodeGuid";
        }
    }
}
