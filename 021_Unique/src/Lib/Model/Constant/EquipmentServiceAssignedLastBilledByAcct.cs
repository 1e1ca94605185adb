/*
 * Names four fields per billed-assignment account: GUID, the account reference, Last_Bill_Date and
 * Last_Run_Date. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedLastBilledByAcct
    {
        public const string TableName = "EquipmentServiceAssignedLastBilledByAcct";

        /// <summary>
        /// Adds Last_Bill_Date to the three fields of EquipmentServiceAssignedLastRunByAcct, placed
        /// before Last_Run_Date.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.BilledAssignmentAccountGUID,
            Field.Last_Bill_Date,
            Field.Last_Run_Date
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
            /// <summary>
            /// Ends in "_Date" like Last_Run_Date, unlike MatchingBilledDate in the billed-date
            /// class.
            /// </summary>
            public const string Last_Bill_Date = "Last_Bill_Date";
            public const string Last_Run_Date = "Last_Run_Date";
        }
    }
}
