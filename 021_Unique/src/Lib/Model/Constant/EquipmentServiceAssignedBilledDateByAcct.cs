/*
 * Names five fields per billed-assignment account: a GUID, the account reference, Last_Run_Date,
 * Bill_To_Date and MatchingBilledDate. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedBilledDateByAcct
    {
        public const string TableName = "EquipmentServiceAssignedBilledDateByAcct";

        /// <summary>
        /// Five entries. The first three names match the start of
        /// EquipmentServiceAssignedLastRunByAcct's list.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.BilledAssignmentAccountGUID, 
            Field.Last_Run_Date, 
            Field.Bill_To_Date, 
            Field.MatchingBilledDate
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
            public const string Last_Run_Date = "Last_Run_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            /// <summary>
            /// Written without underscores, unlike the other date names in this class.
            /// </summary>
            public const string MatchingBilledDate = "MatchingBilledDate";
        }
    }
}
