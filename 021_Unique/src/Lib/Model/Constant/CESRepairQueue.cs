/*
 * Holds the CESRepairQueue table name and its three field names, both as an ordered array and as
 * single constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CESRepairQueue
    {
        public const string TableName = "CESRepairQueue";

        /// <summary>
        /// The index order is GUID at 0, RepairType at 1 and ActionsBeforeRepair at 2.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "RepairType",
            "ActionsBeforeRepair"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string RepairType = "RepairType";
            public const string ActionsBeforeRepair = "ActionsBeforeRepair";
        }
    }
}
