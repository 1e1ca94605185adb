/*
 * Holds the CALTETIXProfile column names and table name as string constants, one per DTOBasic
 * property, so queries can name columns without repeating literals.
 */
namespace Unique.DTO.Table.CALTETIXProfile
{
    /// <summary>
    /// Each value must equal the matching Column attribute string on DTOBasic; nothing in this
    /// class checks that they agree.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Const values are compiled into every calling assembly, so changing one means rebuilding
        /// those callers, not just this one.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdCALTETIXProfileCallsAllowed = "CALTETIX_Profile_Calls_Allowed";
        public const string FdCALTETIXProfileCallWaiting = "CALTETIX_Profile_Call_Waiting";
        public const string FdCALTETIXProfileConfControlAllowed = "CALTETIX_Profile_Conf_Control_Allowed";
        public const string FdCALTETIXProfileDIDCallerID = "CALTETIX_Profile_DID_Caller_ID";
        public const string FdCALTETIXProfileEnableCWCID = "CALTETIX_Profile_Enable_CWCID";
        public const string FdCALTETIXProfileHoldPreemptedCalls = "CALTETIX_Profile_Hold_Preempted_Calls";
        public const string FdCALTETIXProfileMaxNumberActiveCalls = "CALTETIX_Profile_Max_Number_Active_Calls";
        public const string FdCALTETIXProfileMaxPrecedence = "CALTETIX_Profile_Max_Precedence";
        public const string FdCALTETIXProfileMonitorCallDetails = "CALTETIX_Profile_Monitor_Call_Details";
        public const string FdCALTETIXProfileName = "CALTETIX_Profile_Name";
        public const string FdCALTETIXProfileOutsideCallsAllowed = "CALTETIX_Profile_Outside_Calls_Allowed";
        public const string FdCALTETIXProfileOutsideForwardAllowed = "CALTETIX_Profile_Outside_Forward_Allowed";
        public const string FdCALTETIXProfilePlaybackAllowed = "CALTETIX_Profile_Playback_Allowed";
        public const string FdCALTETIXProfilePreemptable = "CALTETIX_Profile_Preemptable";
        public const string FdCALTETIXProfileProvideRecordingIndication = "CALTETIX_Profile_Provide_Recording_Indication";
        public const string FdCALTETIXProfileReceiveIntercomCalls = "CALTETIX_Profile_Receive_Intercom_Calls";
        public const string FdCALTETIXProfileRecordAllowed = "CALTETIX_Profile_Record_Allowed";
        public const string FdCALTETIXProfileType = "CALTETIX_Profile_Type";
        public const string FdCALTETIXProfileVideoAllowed = "CALTETIX_Profile_Video_Allowed";
        /// <summary>
        /// SwitchGUID has no CALTETIX_Profile_ prefix. The same column name also appears on the
        /// station and telephony area tables, so a query joining them has to qualify it.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Holds only the table name, with no qualifier or quoting. It is the same string as the
        /// TableOrView and TableName attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "CALTETIXProfile";
    }
}
