/*
 * Names the PreventiveMaintenanceJobHardwareAssoc table and its three columns: its own GUID, then
 * PreventiveMaintenanceJobGUID and HardwareGuid. The constant keeps HardwareGuid's mixed casing
 * exactly as written.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobHardwareAssoc {
        public const string TableName = "PreventiveMaintenanceJobHardwareAssoc";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "HardwareGuid"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string HardwareGuid = "HardwareGuid";
        }
    }
}
