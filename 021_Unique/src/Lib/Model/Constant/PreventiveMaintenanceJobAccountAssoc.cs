/*
 * Names the PreventiveMaintenanceJobAccountAssoc table and its three columns, which link a
 * PreventiveMaintenanceJobGUID to an AccountGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAccountAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobAccountAssoc";

        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "AccountGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            /// <summary>
            /// The Guid casing here differs from the all-caps GUID of the other two columns.
            /// </summary>
            public const string AccountGuid = "AccountGuid";
        }
    }
}
