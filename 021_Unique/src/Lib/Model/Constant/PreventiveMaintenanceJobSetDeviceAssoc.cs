/*
 * Names the PreventiveMaintenanceJobSetDeviceAssoc table and its three columns in order: its own
 * GUID, a PreventiveMaintenanceJobGUID and a SetGuid.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobSetDeviceAssoc {
        public const string TableName = "PreventiveMaintenanceJobSetDeviceAssoc";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "SetGuid"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string SetGuid = "SetGuid";
        }
    }
}
