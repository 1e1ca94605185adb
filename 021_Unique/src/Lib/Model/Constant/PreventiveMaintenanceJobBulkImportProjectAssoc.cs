/*
 * Names the PreventiveMaintenanceJobBulkImportProjectAssoc table, whose three columns pair a
 * PreventiveMaintenanceJobGUID with a BulkImportProjectGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobBulkImportProjectAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobBulkImportProjectAssoc";

        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "BulkImportProjectGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            /// <summary>
            /// Uses an all-caps GUID suffix, unlike the Guid suffix on the link columns of the
            /// other Assoc classes.
            /// </summary>
            public const string BulkImportProjectGUID = "BulkImportProjectGUID";
        }
    }
}
