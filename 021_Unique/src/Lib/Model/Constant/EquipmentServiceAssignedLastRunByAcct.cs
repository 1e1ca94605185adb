/*
 * Names three fields: GUID, BilledAssignmentAccountGUID and Last_Run_Date. Fields lists them in
 * that order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedLastRunByAcct
    {
        public const string TableName = "EquipmentServiceAssignedLastRunByAcct";

        /// <summary>
        /// These three names open the lists of both the last-billed and billed-date classes.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.BilledAssignmentAccountGUID,
            Field.Last_Run_Date
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
            public const string Last_Run_Date = "Last_Run_Date";
        }
    }
}
