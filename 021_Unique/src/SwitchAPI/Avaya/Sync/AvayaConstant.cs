/*
 * Holds shared string names for station sections and related option groups, plus the terminal
 * escape character.
 */
namespace Unique.SwitchAPI.Avaya.Sync
{
    public static class AvayaConstant
    {
        public const string STATION = "Station";
        public const string STATION_OPTIONS = "Station_Options";
        public const string FEATURE_OPTIONS = "Feature_Options";
        public const string ENHANCED_CALL_FORWARDING = "Enhanced_Call_Forwarding";
        public const string SITE_DATA = "Site_Data";
        public const string ABBREVIATED_DIALING = "Abbreviated_Dialing";
        public const string BUTTON_ASSIGNMENTS = "Button_Assignments";
        public const string HOT_LINE_DESTINATION = "Hot_Line_Destination";
        public const string FEATURE_BUTTON_ASSIGNMENTS = "Feature_Button_Assignments";
        public const string SIP_FEATURE_OPTIONS = "SIP_Feature_Options";
        public const string SOFTKEY_BUTTON_ASSIGNMENTS = "SoftKey_Button_Assignments";
        public const string SIP_URI = "SIP_URI";
        public const string DISPLAY_BUTTON_ASSIGNMENTS = "Display_Button_Assignments";
        public const string EXPANSION_MODULE_BUTTON_ASSIGNMENTS = "Expansion_Module_Button_Assignments";
        /// <summary>
        /// The four button module names differ only in the module number, one through four.
        /// </summary>
        public const string BUTTON_MODULE_1_ASSIGNMENTS = "Button_Module_#1_Assignments";
        public const string BUTTON_MODULE_2_ASSIGNMENTS = "Button_Module_#2_Assignments";
        public const string BUTTON_MODULE_3_ASSIGNMENTS = "Button_Module_#3_Assignments";
        public const string BUTTON_MODULE_4_ASSIGNMENTS = "Button_Module_#4_Assignments"; 


        /// <summary>
        /// Character code 27 is the ASCII escape that starts terminal control sequences; being
        /// internal, it is visible only inside this assembly.
        /// </summary>
        internal static char ESC
        {
            get { return (char) 27; }
        }
    }
}
