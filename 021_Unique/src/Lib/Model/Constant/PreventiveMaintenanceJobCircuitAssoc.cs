/*
 * Names the PreventiveMaintenanceJobCircuitAssoc table and its three columns, which pair a
 * PreventiveMaintenanceJobGUID with a CircuitGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCircuitAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobCircuitAssoc";

        /// <summary>
        /// Listed as row key, then job key, then linked key.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "CircuitGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string CircuitGuid = "CircuitGuid";
        }
    }
}
