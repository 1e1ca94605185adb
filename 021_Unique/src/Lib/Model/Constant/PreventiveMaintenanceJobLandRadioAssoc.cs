/*
 * Names the PreventiveMaintenanceJobLandRadioAssoc table and its three columns: its own GUID, a
 * PreventiveMaintenanceJobGUID and a LandRadioGuid. Each is available both as a const and in
 * Fields.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobLandRadioAssoc {
        public const string TableName = "PreventiveMaintenanceJobLandRadioAssoc";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "LandRadioGuid"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string LandRadioGuid = "LandRadioGuid";
        }
    }
}
