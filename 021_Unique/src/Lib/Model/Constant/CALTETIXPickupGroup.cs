/*
 * Names the CALTETIXPickupGroup table and its GUID, SwitchGUID and CALTETIX_Pickup_Group_Name
 * columns, both as an array and as per-column constants kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXPickupGroup
    {
        public const string TableName = "CALTETIXPickupGroup";

        /// <summary>
        /// 3 names. CALTETIXStation and CALTETIXAddressStation each carry a CALTETIXPickupGroupGUID column.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIX_Pickup_Group_Name" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// Fields[2] and this constant must stay equal.
            /// </summary>
            public const string CALTETIX_Pickup_Group_Name = "CALTETIX_Pickup_Group_Name";
        }
    }
}
