/*
 * Gives the StandardSetTemplateCALTETIXStation table name and its twelve column names as string
 * constants, once as the ordered Fields array and once as the nested Field constants, with both
 * listing the same names in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class StandardSetTemplateCALTETIXStation
    {
        public const string TableName = "StandardSetTemplateCALTETIXStation";
        /// <summary>
        /// Twelve names: GUID at index 0, the nine CALTETIX_ entries at 1 through 9,
        /// StandardSetTemplateGUID at 10 and VersionStamp at 11. Code that reads by position
        /// depends on this order.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",      
            "CALTETIX_Port",         
            "CALTETIX_Profile_Name",         
            "CALTETIX_Zone_Name",         
            "CALTETIX_Pickup_Group_Name",         
            "CALTETIX_Telephony_Area_Name",         
            "CALTETIX_Station_In_Service",         
            "CALTETIX_Station_Drop_Loop_Current",         
            "CALTETIX_Station_Stutter_Dial_Tone",         
            "CALTETIX_Station_Hot_Desk_Enabled",         
            "StandardSetTemplateGUID",         
            "VersionStamp",
        };

        /// <summary>
        /// Each constant's value equals its own identifier, so Field.CALTETIX_Port and Fields[1]
        /// are the same string.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIX_Port = "CALTETIX_Port";
            public const string CALTETIX_Profile_Name = "CALTETIX_Profile_Name";
            public const string CALTETIX_Zone_Name = "CALTETIX_Zone_Name";
            public const string CALTETIX_Pickup_Group_Name = "CALTETIX_Pickup_Group_Name";
            public const string CALTETIX_Telephony_Area_Name = "CALTETIX_Telephony_Area_Name";
            public const string CALTETIX_Station_In_Service = "CALTETIX_Station_In_Service";
            public const string CALTETIX_Station_Drop_Loop_Current = "CALTETIX_Station_Drop_Loop_Current";
            public const string CALTETIX_Station_Stutter_Dial_Tone = "CALTETIX_Station_Stutter_Dial_Tone";
            public const string CALTETIX_Station_Hot_Desk_Enabled = "CALTETIX_Station_Hot_Desk_Enabled";
            public const string StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const string VersionStamp = "VersionStamp";
        }
    }
}
