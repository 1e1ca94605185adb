/*
 * Gives the StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup table name and its
 * sixteen column names as string constants. They appear both as the ordered Fields array and as
 * the nested Field constants, which list the same names in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
    {
        public const string TableName = "StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup";
        /// <summary>
        /// Sixteen names: GUID at index 0, StandardSetTemplateCiscoPhoneGUID at 1, then fourteen
        /// setting columns ending with Require_Dtmf_Reception at 15. As in the product-specific
        /// configuration list, there is no VersionStamp entry.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "StandardSetTemplateCiscoPhoneGUID",
            "Packet_Capture_Mode",
            "Packet_Capture_Duration",
            "BLF_Presence_Group",
            "Sip_Dial_Rules",
            "Mtp_Preferred_Originating_Codec",
            "Device_Security_Profile",
            "Rerouting_Calling_Search_Space",
            "Subscribe_Calling_Search_Space",
            "Sip_Profile",
            "Digest_User",
            "Media_Termination_Point_Required",
            "Unattended_Port",
            "RFC2833_Disabled",
            "Require_Dtmf_Reception",
        };

        /// <summary>
        /// Each constant's value repeats its identifier, so Field.Sip_Profile and Fields[10] hold
        /// the same string. Code may use either form, and a rename has to touch both.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
            public const string Packet_Capture_Mode = "Packet_Capture_Mode";
            public const string Packet_Capture_Duration = "Packet_Capture_Duration";
            public const string BLF_Presence_Group = "BLF_Presence_Group";
            public const string Sip_Dial_Rules = "Sip_Dial_Rules";
            public const string Mtp_Preferred_Originating_Codec = "Mtp_Preferred_Originating_Codec";
            public const string Device_Security_Profile = "Device_Security_Profile";
            public const string Rerouting_Calling_Search_Space = "Rerouting_Calling_Search_Space";
            public const string Subscribe_Calling_Search_Space = "Subscribe_Calling_Search_Space";
            public const string Sip_Profile = "Sip_Profile";
            public const string Digest_User = "Digest_User";
            public const string Media_Termination_Point_Required = "Media_Termination_Point_Required";
            public const string Unattended_Port = "Unattended_Port";
            public const string RFC2833_Disabled = "RFC2833_Disabled";
            public const string Require_Dtmf_Reception = "Require_Dtmf_Reception";
        }
    }
}
