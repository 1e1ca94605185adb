/*
 * Names the PreventiveMaintenanceJobCiscoAssoc table and its three columns, which link a
 * PreventiveMaintenanceJobGUID to a CiscoGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCiscoAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobCiscoAssoc";

        /// <summary>
        /// Entries follow the Field order: row key, job key, linked key.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "CiscoGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string CiscoGuid = "CiscoGuid";
        }
    }
}
