/*
 * Carries the 11.x getPhone, updatePhone and addPhone messages as plain XmlSerializer classes.
 * GetPhoneReq names one phone by name or uuid and carries an RPhone whose filled fields form the
 * tag template. GetPhoneRes brings the phone back under @return.phone, UpdatePhoneReq carries a
 * new name and lines, and AddPhoneReq carries an XPhone. The wrappers also implement the
 * version-neutral interfaces, but their setters cast back to this namespace's types, so handing
 * them another version's object throws InvalidCastException. Null properties are left out of the
 * XML, which keeps unset settings and unrequested tags out of the request.
 */
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version11
{
    // The phone messages of the 11.x AXL API: the version's phone shapes behind the version-neutral interfaces of
    // CiscoAXLInterfaces.cs (written from those interfaces; the AXL schema is not in the repository).

    /// <summary>
    /// A phone to add.
    /// </summary>
    [System.Serializable()]
    public partial class XPhone : IXPhone
    {
        /// <summary>
        /// XmlSerializer writes each property under its own name and drops it while null, so a new
        /// phone holds only the settings assigned here.
        /// </summary>
        public string name { get; set; }
        public string product { get; set; }
        /// <summary>
        /// The @ only lets the keyword serve as an identifier; the element is still written and
        /// read as class.
        /// </summary>
        public string @class { get; set; }
        public string protocol { get; set; }
        public string protocolSide { get; set; }
        /// <summary>
        /// Adding takes XPhoneLines, whereas a returned phone holds RPhoneLines and an update takes
        /// UpdatePhoneReqLines: three distinct type names.
        /// </summary>
        public XPhoneLines lines { get; set; }
        public string ctiid { get; set; }
    }

    /// <summary>
    /// A phone as getPhone returns it; as a request template, the tags to return.
    /// </summary>
    [System.Serializable()]
    public partial class RPhone : IRPhone
    {
        /// <summary>
        /// In a getPhone template, a field given any value, even an empty string, puts its tag into
        /// returnedTags, and a null field leaves it out; in an answer, a field stays null when its
        /// tag was absent.
        /// </summary>
        public string name { get; set; }
        public string description { get; set; }
        public string product { get; set; }
        public string model { get; set; }
        /// <summary>
        /// Written as class, as in XPhone.
        /// </summary>
        public string @class { get; set; }
        public string protocol { get; set; }
        public string protocolSide { get; set; }
        public XFkType callingSearchSpaceName { get; set; }
        public XFkType devicePoolName { get; set; }
        public XFkType commonDeviceConfigName { get; set; }
        public XFkType commonPhoneConfigName { get; set; }
        public XFkType networkLocale { get; set; }
        public string networkLocation { get; set; }
        public XFkType locationName { get; set; }
        public XFkType mediaResourceListName { get; set; }
        public string networkHoldMohAudioSourceId { get; set; }
        public string userHoldMohAudioSourceId { get; set; }
        public XFkType automatedAlternateRoutingCssName { get; set; }
        public XFkType aarNeighborhoodName { get; set; }
        public XLoadInformation loadInformation { get; set; }
        public XVendorConfig vendorConfig { get; set; }
        public string versionStamp { get; set; }
        public string traceFlag { get; set; }
        public string mlppDomainId { get; set; }
        /// <summary>
        /// By the XmlSerializer Specified name pattern, mlppDomainId is written only while this
        /// flag is true, so a template needs both set to carry that tag; a new RPhone starts with
        /// it false.
        /// </summary>
        public System.Boolean mlppDomainIdSpecified { get; set; }
        public string mlppIndicationStatus { get; set; }
        public string preemption { get; set; }
        public string useTrustedRelayPoint { get; set; }
        public string retryVideoCallAsAudio { get; set; }
        public XFkType securityProfileName { get; set; }
        public XFkType sipProfileName { get; set; }
        public XFkType cgpnTransformationCssName { get; set; }
        public string useDevicePoolCgpnTransformCss { get; set; }
        public XFkType geoLocationName { get; set; }
        public XFkType geoLocationFilterName { get; set; }
        public string sendGeoLocation { get; set; }
        public RPhoneLines lines { get; set; }
        public string numberOfButtons { get; set; }
        public XFkType phoneTemplateName { get; set; }
        /// <summary>
        /// Left null, these arrays are omitted from a template, and they stay null when an answer
        /// lacks them.
        /// </summary>
        public RSpeeddial[] speeddials { get; set; }
        public RBusyLampField[] busyLampFields { get; set; }
        public XFkType primaryPhoneName { get; set; }
        public string ringSettingIdleBlfAudibleAlert { get; set; }
        public string ringSettingBusyBlfAudibleAlert { get; set; }
        public RBLFDirectedCallPark[] blfDirectedCallParks { get; set; }
        public RAddOnModule[] addOnModules { get; set; }
        public XFkType userLocale { get; set; }
        public string idleTimeout { get; set; }
        public string authenticationUrl { get; set; }
        public string directoryUrl { get; set; }
        public string idleUrl { get; set; }
        public string informationUrl { get; set; }
        public string messagesUrl { get; set; }
        public string proxyServerUrl { get; set; }
        public string servicesUrl { get; set; }
        public RSubscribedService[] services { get; set; }
        public XFkType softkeyTemplateName { get; set; }
        public string loginUserId { get; set; }
        public XFkType defaultProfileName { get; set; }
        public string enableExtensionMobility { get; set; }
        public XFkType currentProfileName { get; set; }
        public string loginTime { get; set; }
        public string loginDuration { get; set; }
        public RPhoneCurrentConfig currentConfig { get; set; }
        public string singleButtonBarge { get; set; }
        public string joinAcrossLines { get; set; }
        public string builtInBridgeStatus { get; set; }
        public string callInfoPrivacyStatus { get; set; }
        public string hlogStatus { get; set; }
        public string requireOffPremiseLocation { get; set; }
        public XFkType ownerUserName { get; set; }
        public XFkType phonePersonalization { get; set; }
        public XFkType servicesProvisioning { get; set; }
        public string ignorePresentationIndicators { get; set; }
        public string packetCaptureMode { get; set; }
        public string packetCaptureDuration { get; set; }
        public XFkType subscribeCallingSearchSpaceName { get; set; }
        public XFkType rerouteCallingSearchSpaceName { get; set; }
        public string allowCtiControlFlag { get; set; }
        public XFkType presenceGroupName { get; set; }
        public string unattendedPort { get; set; }
        public string requireDtmfReception { get; set; }
        public string rfc2833Disabled { get; set; }
        public string certificateOperation { get; set; }
        public string authenticationMode { get; set; }
        public string keySize { get; set; }
        public string authenticationString { get; set; }
        public string certificateStatus { get; set; }
        public string upgradeFinishTime { get; set; }
        public string deviceMobilityMode { get; set; }
        public XFkType roamingDevicePoolName { get; set; }
        public string remoteDevice { get; set; }
        public string dndOption { get; set; }
        public string dndRingSetting { get; set; }
        public string dndStatus { get; set; }
        public string isActive { get; set; }
        public string isDualMode { get; set; }
        public XFkType mobilityUserIdName { get; set; }
        public string phoneSuite { get; set; }
        public string phoneServiceDisplay { get; set; }
        public string isProtected { get; set; }
        public XFkType mobileSmartClientProfileName { get; set; }
        public string mtpRequired { get; set; }
        public string mtpPreferedCodec { get; set; }
        public XFkType dialRulesName { get; set; }
        public string sshUserId { get; set; }
        public string sshPwd { get; set; }
        public string digestUser { get; set; }
        public string outboundCallRollover { get; set; }
        public string hotlineDevice { get; set; }
        public string secureInformationUrl { get; set; }
        public string secureDirectoryUrl { get; set; }
        public string secureMessageUrl { get; set; }
        public string secureServicesUrl { get; set; }
        public string secureAuthenticationUrl { get; set; }
        public string secureIdleUrl { get; set; }
        public string alwaysUsePrimeLine { get; set; }
        public string alwaysUsePrimeLineForVoiceMessage { get; set; }
        public string ctiid { get; set; }
        /// <summary>
        /// uuid sits beside name, matching the two keys GetPhoneReq.Item can look a phone up by.
        /// </summary>
        public string uuid { get; set; }
    }

    /// <summary>
    /// getPhone: the phone by name or uuid, and the tags to return.
    /// </summary>
    [System.Serializable()]
    public partial class GetPhoneReq : APIRequest, IGetPhoneReqV11
    {
        /// <summary>
        /// Item holds the key, and ItemElementName decides whether XmlSerializer writes it as a
        /// name or a uuid element. For example, a phone name in Item with the choice set to the
        /// name member is written as a name element. Left null, no key element is written.
        /// </summary>
        [XmlElement("name", typeof(string), Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [XmlElement("uuid", typeof(string), Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [XmlChoiceIdentifier("ItemElementName")]
        public string Item { get; set; }

        /// <summary>
        /// XmlIgnore keeps the choice marker itself out of the XML; set it together with Item, or
        /// Item goes out under whichever tag the enum's default value selects.
        /// </summary>
        [XmlIgnore]
        public ItemChoiceType79 ItemElementName { get; set; }

        /// <summary>
        /// Written only when sequenceSpecified is true; otherwise even a nonzero value such as 5 is
        /// left out.
        /// </summary>
        public ulong sequence { get; set; }

        /// <summary>
        /// XmlSerializer's Specified pattern, kept out of the XML by XmlIgnore: true writes
        /// sequence, false omits it.
        /// </summary>
        [XmlIgnore]
        public bool sequenceSpecified { get; set; }

        /// <summary>
        /// The tag template; null omits returnedTags entirely, while NewDefault supplies an empty
        /// RPhone for the caller to fill.
        /// </summary>
        public RPhone returnedTags { get; set; }

        public IRPhone GetReturnTags()
        {
            // Hands back the same RPhone object, so a field set through the IRPhone adds that tag
            // to this request; the result is null unless returnedTags was set.
            return returnedTags;
        }

        /// <summary>
        /// A request with an empty tag template (no phone named yet).
        /// </summary>
        public static GetPhoneReq NewDefault()
        {
            // Item and sequence stay unset, so a phone still has to be named through Item and
            // ItemElementName.
            return new GetPhoneReq { returnedTags = new RPhone() };
        }
    }

    /// <summary>
    /// The answer of getPhone.
    /// </summary>
    [System.Serializable()]
    public partial class GetPhoneRes : APIRequest, IGetPhoneRes
    {
        public GetPhoneResReturn @return { get; set; }

        /// <summary>
        /// The setter casts, so a GetPhoneResReturn from another version throws
        /// InvalidCastException, while null is stored as null.
        /// </summary>
        IGetPhoneResReturn IGetPhoneRes.@return { get => @return; set => @return = (GetPhoneResReturn)value; }
    }

    /// <summary>
    /// The phone getPhone returned.
    /// </summary>
    [System.Serializable()]
    public partial class GetPhoneResReturn : IGetPhoneResReturn
    {
        /// <summary>
        /// The same RPhone shape as the request template, so each tag asked for in returnedTags
        /// comes back in the matching field here.
        /// </summary>
        public RPhone phone { get; set; }

        /// <summary>
        /// Casts as GetPhoneRes does: only this version's RPhone, or null, can be set.
        /// </summary>
        IRPhone IGetPhoneResReturn.phone { get => phone; set => phone = (RPhone)value; }
    }

    /// <summary>
    /// updatePhone: the phone by name or uuid and the settings to change.
    /// </summary>
    [System.Serializable()]
    public partial class UpdatePhoneReq : NameAndGUIDRequest, IUpdatePhoneReq
    {
        /// <summary>
        /// Null, as NewEmpty leaves it, keeps newName out of the XML.
        /// </summary>
        public string newName { get; set; }
        /// <summary>
        /// Null keeps lines out of the XML; its type is UpdatePhoneReqLines, not the RPhoneLines a
        /// getPhone answer holds.
        /// </summary>
        public UpdatePhoneReqLines lines { get; set; }

        /// <summary>
        /// A request that changes nothing until its settings are filled in.
        /// </summary>
        public static UpdatePhoneReq NewEmpty()
        {
            // newName and lines both start null, so neither is written until assigned.
            return new UpdatePhoneReq();
        }
    }

    /// <summary>
    /// addPhone: the phone to add.
    /// </summary>
    [System.Serializable()]
    public class AddPhoneReq : APIRequest, IAddPhoneReq
    {
        /// <summary>
        /// Unqualified writes phone as a local element without namespace qualification.
        /// </summary>
        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XPhone phone { get; set; }

        /// <summary>
        /// The setter casts: an IXPhone from another version throws InvalidCastException, and null
        /// clears phone.
        /// </summary>
        IXPhone IAddPhoneReq.phone { get => phone; set => phone = (XPhone)value; }
    }
}
