/*
 * Names CALTETIXStationAddressAssocView and its eight columns, in the same order in Fields and in
 * the nested Field constants; both lists need the same edit.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Unlike CALTETIXStationAddressAssoc, this list has no GUID or SwitchGUID column. It adds
    /// CALTETIX_Address_Number, a name also used by CALTETIXAddress.
    /// </summary>
    public static class CALTETIXStationAddressAssocView
    {
        public const string TableName = "CALTETIXStationAddressAssocView";

        /// <summary>
        /// Positions do not match CALTETIXStationAddressAssoc.
        /// CALTETIX_Station_Address_Is_Primary_Address is Fields[3] here and Fields[4] there,
        /// because this list drops GUID and SwitchGUID and inserts CALTETIX_Address_Number at index
        /// 2.
        /// </summary>
        public static readonly string[] Fields = new string[] { "CALTETIXStationGUID", "CALTETIXAddressGUID", "CALTETIX_Address_Number", "CALTETIX_Station_Address_Is_Primary_Address", "CALTETIX_Station_Address_Is_Owner", "CALTETIX_Station_Address_Do_Not_Disturb", "CALTETIX_Station_Address_Message_Waiting", "CALTETIX_Station_Address_Group_Priority" };

        public static class Field
        {
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
            /// <summary>
            /// This string is a separate copy of CALTETIXAddress.Field.CALTETIX_Address_Number.
            /// </summary>
            public const string CALTETIX_Address_Number = "CALTETIX_Address_Number";
            public const string CALTETIX_Station_Address_Is_Primary_Address = "CALTETIX_Station_Address_Is_Primary_Address";
            public const string CALTETIX_Station_Address_Is_Owner = "CALTETIX_Station_Address_Is_Owner";
            public const string CALTETIX_Station_Address_Do_Not_Disturb = "CALTETIX_Station_Address_Do_Not_Disturb";
            public const string CALTETIX_Station_Address_Message_Waiting = "CALTETIX_Station_Address_Message_Waiting";
            public const string CALTETIX_Station_Address_Group_Priority = "CALTETIX_Station_Address_Group_Priority";
        }
    }
}
