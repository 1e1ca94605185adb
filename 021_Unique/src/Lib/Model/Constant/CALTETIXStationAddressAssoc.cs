namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Rows have their own GUID as well as the CALTETIXStationGUID and CALTETIXAddressGUID columns.
    /// </summary>
    public static class CALTETIXStationAddressAssoc
    {
        public const string TableName = "CALTETIXStationAddressAssoc";

        /// <summary>
        /// 9 names, in the same order as the Field constants. CALTETIXStationAddressAssocView repeats
        /// the five CALTETIX_Station_Address_ columns as separate strings.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIXStationGUID", "CALTETIXAddressGUID", "CALTETIX_Station_Address_Is_Primary_Address", "CALTETIX_Station_Address_Is_Owner", "CALTETIX_Station_Address_Do_Not_Disturb", "CALTETIX_Station_Address_Message_Waiting", "CALTETIX_Station_Address_Group_Priority" };


        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
            public const string CALTETIX_Station_Address_Is_Primary_Address = "CALTETIX_Station_Address_Is_Primary_Address";
            public const string CALTETIX_Station_Address_Is_Owner = "CALTETIX_Station_Address_Is_Owner";
            public const string CALTETIX_Station_Address_Do_Not_Disturb = "CALTETIX_Station_Address_Do_Not_Disturb";
            public const string CALTETIX_Station_Address_Message_Waiting = "CALTETIX_Station_Address_Message_Waiting";
            public const string CALTETIX_Station_Address_Group_Priority = "CALTETIX_Station_Address_Group_Priority";
        }
    }
}
