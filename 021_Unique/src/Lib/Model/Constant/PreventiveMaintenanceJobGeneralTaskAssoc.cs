/*
 * Names the PreventiveMaintenanceJobGeneralTaskAssoc table and its three columns, which pair a
 * PreventiveMaintenanceJobGUID with a GeneralTaskGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobGeneralTaskAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobGeneralTaskAssoc";

        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "GeneralTaskGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            /// <summary>
            /// Uses the same Guid suffix casing as the other Assoc link columns, except
            /// BulkImportProjectGUID.
            /// </summary>
            public const string GeneralTaskGuid = "GeneralTaskGuid";
        }
    }
}
