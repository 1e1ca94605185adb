/*
 * Models a Cisco phone's settings as read from a Unified CM switch, split into one object per
 * section of the phone's configuration. A Device builds every section as soon as it is created,
 * and each section builds its own fields, so a new Device, such as the one CompletePhoneRecord
 * starts with, can be filled field by field without null checks. Every setter is private, so other
 * code changes the value held inside a field rather than replacing a section or a field object.
 * Settings the switch words as text stay strings; only plain yes/no flags use SimpleField<bool>.
 */
using System;
using Unique.Bindable;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// A phone's settings as the switch holds them, by section (the sections of the phone's
    /// configuration page); the Cisco sync compares them with the CAIRS groups of the same names.
    /// </summary>
    [Serializable]
    public class Device : BasePropertyManager
    {
        /// <summary>
        /// Each section is assigned once, here, and can't be replaced from outside, so a reference
        /// to a section taken before the phone is filled still points at the section that gets
        /// filled.
        /// </summary>
        public DeviceInformation DeviceInformation { get; private set; } = new DeviceInformation();
        public PhoneType PhoneType { get; private set; } = new PhoneType();
        public ProtocolSpecificInformation ProtocolSpecificInformation { get; private set; } = new ProtocolSpecificInformation();
        /// <summary>
        /// This section builds some of its fields in its own constructor and the rest with
        /// initializers; either way, all of its fields exist once the section does.
        /// </summary>
        public CertificationAuthorityProxyFunctionInformation CertificationAuthorityProxyFunctionInformation { get; private set; } = new CertificationAuthorityProxyFunctionInformation();
        public MLPPInformation MLPPInformation { get; private set; } = new MLPPInformation();
        public DoNotDisturb DoNotDisturb { get; private set; } = new DoNotDisturb();
    }

    /// <summary>
    /// The phone's model (its product name on the switch).
    /// </summary>
    [Serializable]
    public class PhoneType : BasePropertyManager
    {
        /// <summary>
        /// The model is a plain string, so any product name the switch returns is stored unchanged,
        /// with no mapping onto a fixed set of models.
        /// </summary>
        public SimpleField<string> Model { get; private set; } = new SimpleField<string>();
    }

    /// <summary>
    /// The device information section: the phone's description, the names of the switch objects it
    /// uses (device pool, templates, calling search spaces, ...), its on/off settings as the switch
    /// words them ("On", "Off", "Default", ...) and its flags.
    /// </summary>
    [Serializable]
    public class DeviceInformation : BasePropertyManager
    {
        /// <summary>
        /// Description is free text; most of the string fields that follow hold the names of other
        /// switch objects, such as device pools, templates and calling search spaces, as the switch
        /// names them.
        /// </summary>
        public SimpleField<string> Description { get; private set; } = new SimpleField<string>();
        public SimpleField<string> DevicePool { get; private set; } = new SimpleField<string>();
        public SimpleField<string> PhoneButtonTemplate { get; private set; } = new SimpleField<string>();
        public SimpleField<string> CommonDeviceConfiguration { get; private set; } = new SimpleField<string>();
        public SimpleField<string> SoftkeyTemplate { get; private set; } = new SimpleField<string>();
        public SimpleField<string> CommonPhoneProfile { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// The calling search spaces are held by name, not by a uuid, so two records match only
        /// when the names match exactly.
        /// </summary>
        public SimpleField<string> CallingSearchSpace { get; private set; } = new SimpleField<string>();
        public SimpleField<string> AARCallingSearchSpace { get; private set; } = new SimpleField<string>();
        public SimpleField<string> mediaResourceNameList { get; private set; } = new SimpleField<string>();
        public SimpleField<string> UserHoldMOHAudioSource { get; private set; } = new SimpleField<string>();
        public SimpleField<string> NetworkHoldMOHAudioSource { get; private set; } = new SimpleField<string>();
        public SimpleField<string> Location { get; private set; } = new SimpleField<string>();
        public SimpleField<string> AARGroup { get; private set; } = new SimpleField<string>();
        public SimpleField<string> UserLocale { get; private set; } = new SimpleField<string>();
        public SimpleField<string> NetworkLocale { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// BuiltInBridge, Privacy and the other worded toggles stay strings because, besides "On"
        /// and "Off", they can hold "Default", which a bool can't represent.
        /// </summary>
        public SimpleField<string> BuiltInBridge { get; private set; } = new SimpleField<string>();
        public SimpleField<string> Privacy { get; private set; } = new SimpleField<string>();
        public SimpleField<string> DeviceMobilityMode { get; private set; } = new SimpleField<string>();
        public SimpleField<string> OwnerUserID { get; private set; } = new SimpleField<string>();
        public SimpleField<string> PhonePersonalization { get; private set; } = new SimpleField<string>();
        public SimpleField<string> ServicesProvisioning { get; private set; } = new SimpleField<string>();
        public SimpleField<string> PhoneLoadName { get; private set; } = new SimpleField<string>();
        public SimpleField<string> SingleButtonBarge { get; private set; } = new SimpleField<string>();
        public SimpleField<string> JoinAcrossLines { get; private set; } = new SimpleField<string>();
        public SimpleField<string> UseTrustedRelayPoint { get; private set; } = new SimpleField<string>();
        public SimpleField<string> BLFAudibleAlertIdleSetting { get; private set; } = new SimpleField<string>();
        public SimpleField<string> BLFAudibleAlertBusySetting { get; private set; } = new SimpleField<string>();
        public SimpleField<string> AlwaysUsePrimeLine { get; private set; } = new SimpleField<string>();
        public SimpleField<string> AlwaysUsePrimeLinesForVoiceMessages { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// Geolocation is the last string field of the section; everything below it is a flag.
        /// </summary>
        public SimpleField<string> Geolocation { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// These five settings are plain yes/no flags, held in SimpleField&lt;bool&gt; rather than
        /// as text.
        /// </summary>
        public SimpleField<bool> AllowControlOfDeviceFromCTI { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> LoggedIntoHuntGroup { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> RemoteDevice { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> ProtectedDevice { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> RequireOffPremiseLocation { get; private set; } = new SimpleField<bool>();
    }

    /// <summary>
    /// The protocol specific section (SIP/SCCP settings) of a phone.
    /// </summary>
    [Serializable]
    public class ProtocolSpecificInformation : BasePropertyManager
    {
        /// <summary>
        /// Packet capture mode and duration are kept as the switch's text; the duration is not
        /// parsed as a number.
        /// </summary>
        public SimpleField<string> PacketCaptureMode { get; private set; } = new SimpleField<string>();
        public SimpleField<string> PacketCaptureDuration { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// Presence group, security profile and subscribe calling search space hold switch object
        /// names, like the device information section does.
        /// </summary>
        public SimpleField<string> PresenceGroup { get; private set; } = new SimpleField<string>();
        public SimpleField<string> DeviceSecurityProfile { get; private set; } = new SimpleField<string>();
        public SimpleField<string> SubscribeCallingSearchSpace { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// Only these three settings of the section are flags; the rest is text.
        /// </summary>
        public SimpleField<bool> UnattendedPort { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> RequireDTMFReception { get; private set; } = new SimpleField<bool>();
        public SimpleField<bool> RFC2833Disabled { get; private set; } = new SimpleField<bool>();
        public SimpleField<string> MTPPreferredOriginatingCodec { get; private set; } = new SimpleField<string>();
        /// <summary>
        /// SipProfile and DigestUser are strings like the other names in this section.
        /// </summary>
        public SimpleField<string> SipProfile { get; private set; } = new SimpleField<string>();
        public SimpleField<string> DigestUser { get; private set; } = new SimpleField<string>();
    }

    /// <summary>
    /// The multilevel precedence and preemption (MLPP) section of a phone.
    /// </summary>
    [Serializable]
    public class MLPPInformation : BasePropertyManager
    {
        /// <summary>
        /// All three MLPP settings are text, so the domain and the named indication and preemption
        /// choices are stored as the switch words them.
        /// </summary>
        public SimpleField<string> MLPPDomain { get; private set; } = new SimpleField<string>();
        public SimpleField<string> MLPPIndication { get; private set; } = new SimpleField<string>();
        public SimpleField<string> MLPPPreemption { get; private set; } = new SimpleField<string>();
    }

    /// <summary>
    /// The do-not-disturb section of a phone.
    /// </summary>
    [Serializable]
    public class DoNotDisturb : BasePropertyManager
    {
        /// <summary>
        /// Whether do-not-disturb is on is a flag, while the option and the incoming call alert
        /// keep the switch's wording as strings.
        /// </summary>
        public SimpleField<bool> DoNotDisturbEnabled { get; private set; } = new SimpleField<bool>();
        public SimpleField<string> DNDOption { get; private set; } = new SimpleField<string>();
        public SimpleField<string> DNDIncomingCallAlert { get; private set; } = new SimpleField<string>();
    }
}
