/*
 * Maps one CiscoProtocolSpecificInformationGroup row. The constructor creates the GUID key because
 * the key is not auto-incremented, and the row also holds a required CiscoPhoneGuid and optional
 * settings. Optional links are nullable Guid columns, dial rules, codec, SIP profile and capture
 * duration are strings, and four settings are bool?. Each setter saves its value and reports its
 * column name to MarkColumnModified without checking that any stored GUID matches an existing row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoProtocolSpecificInformationGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoProtocolSpecificInformationGroup : CairsDBRecord<CiscoProtocolSpecificInformationGroup>
    {
        public CiscoProtocolSpecificInformationGroup()
        {
            // Goes through the setter, so the new key is marked modified while CiscoPhoneGuid and
            // every optional column stay unmarked until assigned.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so this row can never hold null here. Callers must assign it, since the
        /// constructor does not.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// Each Guid? column here can be null independently; setting one neither clears nor sets
        /// another.
        /// </summary>
        private System.Guid? _PacketCaptureModeGuid;
        [Column("PacketCaptureModeGuid")]
        public System.Guid? PacketCaptureModeGuid
        {
            get { return _PacketCaptureModeGuid; }
            set { _PacketCaptureModeGuid = value; MarkColumnModified("PacketCaptureModeGuid"); }
        }

        /// <summary>
        /// A duration kept as text; nothing converts it to a number or time span, so "60" and "60 "
        /// are stored as different values.
        /// </summary>
        private string _Packet_Capture_Duration;
        [Column("Packet_Capture_Duration")]
        public string Packet_Capture_Duration
        {
            get { return _Packet_Capture_Duration; }
            set { _Packet_Capture_Duration = value; MarkColumnModified("Packet_Capture_Duration"); }
        }

        private System.Guid? _PresenceGroupGuid;
        [Column("PresenceGroupGuid")]
        public System.Guid? PresenceGroupGuid
        {
            get { return _PresenceGroupGuid; }
            set { _PresenceGroupGuid = value; MarkColumnModified("PresenceGroupGuid"); }
        }

        private string _Sip_Dial_Rules;
        [Column("Sip_Dial_Rules")]
        public string Sip_Dial_Rules
        {
            get { return _Sip_Dial_Rules; }
            set { _Sip_Dial_Rules = value; MarkColumnModified("Sip_Dial_Rules"); }
        }

        private string _Mtp_Preferred_Originating_Codec;
        [Column("Mtp_Preferred_Originating_Codec")]
        public string Mtp_Preferred_Originating_Codec
        {
            get { return _Mtp_Preferred_Originating_Codec; }
            set { _Mtp_Preferred_Originating_Codec = value; MarkColumnModified("Mtp_Preferred_Originating_Codec"); }
        }

        private System.Guid? _DeviceSecurityProfileGuid;
        [Column("DeviceSecurityProfileGuid")]
        public System.Guid? DeviceSecurityProfileGuid
        {
            get { return _DeviceSecurityProfileGuid; }
            set { _DeviceSecurityProfileGuid = value; MarkColumnModified("DeviceSecurityProfileGuid"); }
        }

        private System.Guid? _ReroutingCallingSearchSpaceGuid;
        [Column("ReroutingCallingSearchSpaceGuid")]
        public System.Guid? ReroutingCallingSearchSpaceGuid
        {
            get { return _ReroutingCallingSearchSpaceGuid; }
            set { _ReroutingCallingSearchSpaceGuid = value; MarkColumnModified("ReroutingCallingSearchSpaceGuid"); }
        }

        private System.Guid? _SubscribeCallingSearchSpaceGuid;
        [Column("SubscribeCallingSearchSpaceGuid")]
        public System.Guid? SubscribeCallingSearchSpaceGuid
        {
            get { return _SubscribeCallingSearchSpaceGuid; }
            set { _SubscribeCallingSearchSpaceGuid = value; MarkColumnModified("SubscribeCallingSearchSpaceGuid"); }
        }

        /// <summary>
        /// Sip_Profile is text, while the security profile and calling search spaces are Guid?
        /// columns, so profile values are compared as strings rather than GUIDs.
        /// </summary>
        private string _Sip_Profile;
        [Column("Sip_Profile")]
        public string Sip_Profile
        {
            get { return _Sip_Profile; }
            set { _Sip_Profile = value; MarkColumnModified("Sip_Profile"); }
        }

        /// <summary>
        /// Nullable; a row with no user reads null here, and reading .Value then throws
        /// InvalidOperationException.
        /// </summary>
        private System.Guid? _CiscoUserGuid;
        [Column("CiscoUserGuid")]
        public System.Guid? CiscoUserGuid
        {
            get { return _CiscoUserGuid; }
            set { _CiscoUserGuid = value; MarkColumnModified("CiscoUserGuid"); }
        }

        /// <summary>
        /// These four flags are bool?, so each has a third, null state; GetValueOrDefault() maps
        /// null to false and loses that distinction.
        /// </summary>
        private bool? _Media_Termination_Point_Required;
        [Column("Media_Termination_Point_Required")]
        public bool? Media_Termination_Point_Required
        {
            get { return _Media_Termination_Point_Required; }
            set { _Media_Termination_Point_Required = value; MarkColumnModified("Media_Termination_Point_Required"); }
        }

        private bool? _Unattended_Port;
        [Column("Unattended_Port")]
        public bool? Unattended_Port
        {
            get { return _Unattended_Port; }
            set { _Unattended_Port = value; MarkColumnModified("Unattended_Port"); }
        }

        private bool? _RFC2833_Disabled;
        [Column("RFC2833_Disabled")]
        public bool? RFC2833_Disabled
        {
            get { return _RFC2833_Disabled; }
            set { _RFC2833_Disabled = value; MarkColumnModified("RFC2833_Disabled"); }
        }

        /// <summary>
        /// Like every mapped member here, it is bound through its Column attribute, so under
        /// ExplicitColumns a property added without one is not mapped.
        /// </summary>
        private bool? _Require_Dtmf_Reception;
        [Column("Require_Dtmf_Reception")]
        public bool? Require_Dtmf_Reception
        {
            get { return _Require_Dtmf_Reception; }
            set { _Require_Dtmf_Reception = value; MarkColumnModified("Require_Dtmf_Reception"); }
        }
    }
}
