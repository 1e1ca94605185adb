namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Keyed by GUID. CALTETIXStation and CALTETIXAddressStation carry a CALTETIXProfileGUID column. Other
    /// profile-named columns, CALTETIXUserProfileGUID in CALTETIXAddressUser and CALTETIXAddressActiveProfileGUID
    /// in CALTETIXAddress, have different names, so a search for CALTETIXProfileGUID alone does not find
    /// them.
    /// </summary>
    public static class CALTETIXProfile
    {
        public const string TableName = "CALTETIXProfile";

        /// <summary>
        /// 21 names, in the same order as the Field constants. Every column except GUID and
        /// SwitchGUID carries the CALTETIX_Profile_ prefix. The list is still written out in full, so a
        /// new column must be typed into both this array and Field.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIX_Profile_Name", "CALTETIX_Profile_Type", "CALTETIX_Profile_Calls_Allowed", "CALTETIX_Profile_Outside_Calls_Allowed", "CALTETIX_Profile_Outside_Forward_Allowed", "CALTETIX_Profile_Max_Number_Active_Calls", "CALTETIX_Profile_Call_Waiting", "CALTETIX_Profile_Enable_CWCID", "CALTETIX_Profile_Max_Precedence", "CALTETIX_Profile_Preemptable", "CALTETIX_Profile_DID_Caller_ID", "CALTETIX_Profile_Hold_Preempted_Calls", "CALTETIX_Profile_Monitor_Call_Details", "CALTETIX_Profile_Video_Allowed", "CALTETIX_Profile_Conf_Control_Allowed", "CALTETIX_Profile_Receive_Intercom_Calls", "CALTETIX_Profile_Record_Allowed", "CALTETIX_Profile_Playback_Allowed", "CALTETIX_Profile_Provide_Recording_Indication" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIX_Profile_Name = "CALTETIX_Profile_Name";
            public const string CALTETIX_Profile_Type = "CALTETIX_Profile_Type";
            public const string CALTETIX_Profile_Calls_Allowed = "CALTETIX_Profile_Calls_Allowed";
            public const string CALTETIX_Profile_Outside_Calls_Allowed = "CALTETIX_Profile_Outside_Calls_Allowed";
            public const string CALTETIX_Profile_Outside_Forward_Allowed = "CALTETIX_Profile_Outside_Forward_Allowed";
            public const string CALTETIX_Profile_Max_Number_Active_Calls = "CALTETIX_Profile_Max_Number_Active_Calls";
            public const string CALTETIX_Profile_Call_Waiting = "CALTETIX_Profile_Call_Waiting";
            public const string CALTETIX_Profile_Enable_CWCID = "CALTETIX_Profile_Enable_CWCID";
            public const string CALTETIX_Profile_Max_Precedence = "CALTETIX_Profile_Max_Precedence";
            public const string CALTETIX_Profile_Preemptable = "CALTETIX_Profile_Preemptable";
            public const string CALTETIX_Profile_DID_Caller_ID = "CALTETIX_Profile_DID_Caller_ID";
            public const string CALTETIX_Profile_Hold_Preempted_Calls = "CALTETIX_Profile_Hold_Preempted_Calls";
            public const string CALTETIX_Profile_Monitor_Call_Details = "CALTETIX_Profile_Monitor_Call_Details";
            public const string CALTETIX_Profile_Video_Allowed = "CALTETIX_Profile_Video_Allowed";
            public const string CALTETIX_Profile_Conf_Control_Allowed = "CALTETIX_Profile_Conf_Control_Allowed";
            public const string CALTETIX_Profile_Receive_Intercom_Calls = "CALTETIX_Profile_Receive_Intercom_Calls";
            public const string CALTETIX_Profile_Record_Allowed = "CALTETIX_Profile_Record_Allowed";
            public const string CALTETIX_Profile_Playback_Allowed = "CALTETIX_Profile_Playback_Allowed";
            public const string CALTETIX_Profile_Provide_Recording_Indication = "CALTETIX_Profile_Provide_Recording_Indication";
        }
    }
}
