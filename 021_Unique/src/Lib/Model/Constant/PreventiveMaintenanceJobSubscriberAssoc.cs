/*
 * Names the PreventiveMaintenanceJobSubscriberAssoc table and its three columns: its own GUID, a
 * PreventiveMaintenanceJobGUID and a SubscriberGuid, with casing kept as written.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobSubscriberAssoc {
        public const string TableName = "PreventiveMaintenanceJobSubscriberAssoc";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "SubscriberGuid"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string SubscriberGuid = "SubscriberGuid";
        }
    }
}
