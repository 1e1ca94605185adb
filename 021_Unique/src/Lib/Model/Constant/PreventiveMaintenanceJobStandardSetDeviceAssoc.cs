/*
 * Names the PreventiveMaintenanceJobStandardSetDeviceAssoc table and its three columns: its own
 * GUID, a PreventiveMaintenanceJobGUID and a StandardSetDeviceGuid. Each is available both as a
 * const and in Fields.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobStandardSetDeviceAssoc {
        public const string TableName = "PreventiveMaintenanceJobStandardSetDeviceAssoc";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "StandardSetDeviceGuid"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string StandardSetDeviceGuid = "StandardSetDeviceGuid";
        }
    }
}
