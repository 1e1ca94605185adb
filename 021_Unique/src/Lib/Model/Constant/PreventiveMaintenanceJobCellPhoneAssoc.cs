/*
 * Names the PreventiveMaintenanceJobCellPhoneAssoc table, whose three columns pair a
 * PreventiveMaintenanceJobGUID with a CellPhoneGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCellPhoneAssoc
    {
        public const string TableName = "PreventiveMaintenanceJobCellPhoneAssoc";

        /// <summary>
        /// Follows the same row key, job key, linked key layout as the other Assoc classes here.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "CellPhoneGuid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string CellPhoneGuid = "CellPhoneGuid";
        }
    }
}
