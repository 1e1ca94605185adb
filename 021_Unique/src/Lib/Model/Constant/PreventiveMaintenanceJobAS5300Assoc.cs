/*
 * Names the PreventiveMaintenanceJobAS5300Assoc table, whose three columns pair a
 * PreventiveMaintenanceJobGUID with an AS5300Guid under a row GUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAS5300Assoc
    {
        public const string TableName = "PreventiveMaintenanceJobAS5300Assoc";

        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "AS5300Guid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            /// <summary>
            /// Written with a mixed-case Guid suffix, unlike the all-caps GUID of the other two
            /// columns.
            /// </summary>
            public const string AS5300Guid = "AS5300Guid";
        }
    }
}
