/*
 * Declares version-neutral interfaces for phone and route-point records, so code can handle the
 * request and response classes through one set of members. Add and update requests carry a whole
 * phone: IXPhone for adds, and the IAXLPhone fields plus a new name and lines for updates. A get
 * request instead names one phone by a single identifier, and the response returns it as IRPhone
 * nested under @return. Identifiers travel in an Item string, and a companion ItemElementName enum
 * decides how that string is read.
 */
using Unique.SwitchAPI.Cisco.APIProxy.Version8;
using Unique.SwitchAPI.Cisco.APIProxy.Version9;
using Unique.SwitchAPI.Cisco.APIProxy.Version10;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
	#region XRoutePoint interface
	/// <summary>
	/// XRoutePoint interface.
	/// </summary>
	public interface IAXLRoutePoint
	{
		/// <remarks/>
		string description { get; set; }

		/// <remarks/>
		string protocol { get; set; }

		/// <remarks/>
		string protocolSide { get; set; }

		/// <summary>
		/// Reference-style settings such as this one are typed XFkType rather than string, so an
		/// implementing class must expose exactly this property type. Plain settings such as
		/// description stay strings.
		/// </summary>
		XFkType callingSearchSpaceName { get; set; }

		/// <remarks/>
		XFkType devicePoolName { get; set; }

		/// <remarks/>
		XFkType commonDeviceConfigName { get; set; }

		/// <remarks/>
		XFkType locationName { get; set; }

		/// <remarks/>
		XFkType mediaResourceListName { get; set; }

		/// <remarks/>
		string networkHoldMohAudioSourceId { get; set; }

		/// <remarks/>
		string userHoldMohAudioSourceId { get; set; }

		/// <remarks/>
		string useTrustedRelayPoint { get; set; }

		/// <remarks/>
		XFkType cgpnTransformationCssName { get; set; }

		/// <remarks/>
		string useDevicePoolCgpnTransformCss { get; set; }

		/// <summary>
		/// userLocale just below is a plain string on this interface, but IRPhone types userLocale
		/// as XFkType. A class implementing both interfaces therefore cannot satisfy them with a
		/// single public userLocale property and must implement one of them explicitly.
		/// </summary>
		XFkType geoLocationName { get; set; }

		/// <remarks/>
		string userLocale { get; set; }
	}
	#endregion //XRoutePoint Interface

	#region addPhone interfaces

    /// <remarks/>

    public interface IAddPhoneReq : IAPIRequest
    {
        /// <summary>
        /// The add request carries the entire phone as IXPhone, which adds name, product, class,
        /// protocol, protocolSide, lines and ctiid on top of IAXLPhone.
        /// </summary>
        IXPhone phone { get; set; }
    }
    #endregion //addPhone interfaces

    #region getPhone interfaces
    /// <summary>
    /// Unlike the add, update and get-response shapes, this request does not extend IAPIRequest.
    /// The per-version interfaces IGetPhoneReqV8 through IGetPhoneReqV12 extend it, and each adds
    /// its own returnedTags property typed RPhone.
    /// </summary>
    public interface IGetPhoneReq
    {
		/// <summary>
		/// Holds one identifier of the phone to fetch; only ItemElementName decides whether that
		/// text is read as a name or as a uuid.
		/// </summary>
		string Item { get; set; }

		/// <summary>
		/// ItemChoiceType79 maps name and uuid to the XML element names ":name" and ":uuid", so
		/// Item and this value must be set as a pair. For example, a uuid string in Item needs this
		/// set to uuid. Left at its default, the enum value is name, and the uuid text would go out
		/// as a name.
		/// </summary>
		ItemChoiceType79 ItemElementName { get; set; }

		ulong sequence { get; set; }

		/// <summary>
		/// In the XmlSerializer xxxSpecified pattern, sequence is written only while this flag is
		/// true. Setting sequence without also setting this flag leaves sequence out of the
		/// message.
		/// </summary>
		System.Boolean sequenceSpecified { get; set; }

		/// <summary>
		/// Returns the version-neutral IRPhone shape, whereas each versioned request interface
		/// declares its own returnedTags of type RPhone.
		/// </summary>
		IRPhone GetReturnTags();
    }

    #region getPhone interfaces
    public interface IGetPhoneRes :  IAPIRequest 
    {
        /// <summary>
        /// The @ prefix lets the C# keyword return be used as the property name.
        /// </summary>
        IGetPhoneResReturn @return { get; set; }
    }

    /// <remarks/>
    public interface IGetPhoneResReturn
    {

        /// <remarks/>
        IRPhone phone { get; set; }
    }
    #endregion //getPhone interfaces


    #endregion //getPhone interfaces

    #region updatePhone interfaces

    /// <remarks/>

    public interface INameAndGUIDRequest : IAPIRequest 
    {

        /// <remarks/>
        string Item { get; set; }

        /// <remarks/>
        ItemChoiceType32 ItemElementName { get; set; }
    }

    /// <remarks/>

    public interface IUpdatePhoneReq : INameAndGUIDRequest, IAXLPhone
    {
        /// <remarks/>
        string newName { get; set; }

        /// <remarks/>
        UpdatePhoneReqLines lines { get; set; }
    }
    #endregion //updatePhone interfaces

    #region XPhone Interface
    /// <summary>
    /// XPhone custom interface.
    /// </summary>
    public interface IXPhone : IAXLPhone
    {
		/// <remarks/>
		string name { get; set; }

		/// <remarks/>
		string product { get; set; }

		/// <remarks/>
		string @class { get; set; }

		/// <remarks/>
		string protocol { get; set; }

		/// <remarks/>
		string protocolSide { get; set; }

		/// <remarks/>
		XPhoneLines lines { get; set; }

		/// <remarks/>
		string ctiid { get; set; }

	}
    #endregion //XPhone Interface

    #region IRPhone interface "Returned Phone"


    /// <summary>
    /// Shape of a phone as returned by a read. Nearly every setting, including flags and counts
    /// such as numberOfButtons, is a string. Name references are XFkType, and repeating items such
    /// as speeddials, busyLampFields and services are arrays. Callers therefore parse values
    /// themselves and must allow for any array being null.
    /// </summary>
    public interface IRPhone 
    {
		/// <remarks/>
		string name { get; set; }

		/// <remarks/>
		string description { get; set; }

		/// <remarks/>
		string product { get; set; }

		/// <remarks/>
		string model { get; set; }

		/// <remarks/>
		string @class { get; set; }

		/// <remarks/>
		string protocol { get; set; }

		/// <remarks/>
		string protocolSide { get; set; }

		XFkType callingSearchSpaceName { get; set; }

		/// <remarks/>
		XFkType devicePoolName { get; set; }

		/// <remarks/>
		XFkType commonDeviceConfigName { get; set; }

		/// <remarks/>
		XFkType commonPhoneConfigName { get; set; }

		/// <remarks/>
		XFkType networkLocale { get; set; }

		/// <remarks/>
		string networkLocation { get; set; }

		/// <remarks/>
		XFkType locationName { get; set; }

		/// <remarks/>
		XFkType mediaResourceListName { get; set; }

		/// <remarks/>
		string networkHoldMohAudioSourceId { get; set; }

		/// <remarks/>
		string userHoldMohAudioSourceId { get; set; }

		/// <remarks/>
		XFkType automatedAlternateRoutingCssName { get; set; }

		/// <remarks/>
		XFkType aarNeighborhoodName { get; set; }

		/// <remarks/>
		XLoadInformation loadInformation { get; set; }

		/// <remarks/>
		XVendorConfig vendorConfig { get; set; }

		/// <remarks/>
		string versionStamp { get; set; }

		/// <remarks/>
		string traceFlag { get; set; }

		/// <remarks/>
		string mlppDomainId { get; set; }

		/// <remarks/>
		System.Boolean mlppDomainIdSpecified { get; set; }

		/// <remarks/>
		string mlppIndicationStatus { get; set; }

		/// <remarks/>
		string preemption { get; set; }

		/// <remarks/>
		string useTrustedRelayPoint { get; set; }

		/// <remarks/>
		string retryVideoCallAsAudio { get; set; }

		XFkType securityProfileName { get; set; }

		XFkType sipProfileName { get; set; }

		/// <remarks/>
		XFkType cgpnTransformationCssName { get; set; }

		/// <remarks/>
		string useDevicePoolCgpnTransformCss { get; set; }

		/// <remarks/>
		XFkType geoLocationName { get; set; }

		/// <remarks/>
		XFkType geoLocationFilterName { get; set; }

		/// <remarks/>
		string sendGeoLocation { get; set; }

		/// <remarks/>
		RPhoneLines lines { get; set; }

		/// <remarks/>
		string numberOfButtons { get; set; }

		/// <summary>
		/// phoneTemplateName is a reference, while numberOfButtons above is a string, so a button
		/// count has to be parsed before any arithmetic.
		/// </summary>
		XFkType phoneTemplateName { get; set; }

		/// <remarks/>
		RSpeeddial[] speeddials { get; set; }

		/// <remarks/>
		RBusyLampField[] busyLampFields { get; set; }

		/// <remarks/>
		XFkType primaryPhoneName { get; set; }

		/// <remarks/>
		string ringSettingIdleBlfAudibleAlert { get; set; }

		/// <remarks/>
		string ringSettingBusyBlfAudibleAlert { get; set; }

		/// <remarks/>
		RBLFDirectedCallPark[] blfDirectedCallParks { get; set; }

		/// <remarks/>
		RAddOnModule[] addOnModules { get; set; }

		XFkType userLocale { get; set; }

		/// <remarks/>
		string idleTimeout { get; set; }

		/// <remarks/>
		string authenticationUrl { get; set; }

		/// <remarks/>
		string directoryUrl { get; set; }

		/// <remarks/>
		string idleUrl { get; set; }

		/// <remarks/>
		string informationUrl { get; set; }

		/// <remarks/>
		string messagesUrl { get; set; }

		/// <remarks/>
		string proxyServerUrl { get; set; }

		/// <remarks/>
		string servicesUrl { get; set; }

		/// <remarks/>
		RSubscribedService[] services { get; set; }

		XFkType softkeyTemplateName { get; set; }

		/// <remarks/>
		string loginUserId { get; set; }

		XFkType defaultProfileName { get; set; }

		/// <remarks/>
		string enableExtensionMobility { get; set; }

		XFkType currentProfileName { get; set; }

		/// <remarks/>
		string loginTime { get; set; }

		/// <remarks/>
		string loginDuration { get; set; }

		/// <remarks/>
		RPhoneCurrentConfig currentConfig { get; set; }

		/// <remarks/>
		string singleButtonBarge { get; set; }

		/// <remarks/>
		string joinAcrossLines { get; set; }

		/// <remarks/>
		string builtInBridgeStatus { get; set; }

		/// <remarks/>
		string callInfoPrivacyStatus { get; set; }

		/// <remarks/>
		string hlogStatus { get; set; }

		/// <remarks/>
		string requireOffPremiseLocation { get; set; }

		/// <summary>
		/// ownerUserName, phonePersonalization and servicesProvisioning are all typed XFkType here,
		/// even the two whose names read like settings rather than references.
		/// </summary>
		XFkType ownerUserName { get; set; }

		XFkType phonePersonalization { get; set; }

		XFkType servicesProvisioning { get; set; }

		/// <remarks/>
		string ignorePresentationIndicators { get; set; }

		/// <remarks/>
		string packetCaptureMode { get; set; }

		/// <remarks/>
		string packetCaptureDuration { get; set; }

		XFkType subscribeCallingSearchSpaceName { get; set; }

		XFkType rerouteCallingSearchSpaceName { get; set; }

		/// <remarks/>
		string allowCtiControlFlag { get; set; }

		XFkType presenceGroupName { get; set; }

		/// <remarks/>
		string unattendedPort { get; set; }

		/// <remarks/>
		string requireDtmfReception { get; set; }

		/// <remarks/>
		string rfc2833Disabled { get; set; }

		/// <summary>
		/// certificateOperation, authenticationMode, keySize, authenticationString and
		/// certificateStatus are all strings, so any numeric meaning, such as a key size, must be
		/// parsed by the caller.
		/// </summary>
		string certificateOperation { get; set; }

		/// <remarks/>
		string authenticationMode { get; set; }

		/// <remarks/>
		string keySize { get; set; }

		/// <remarks/>
		string authenticationString { get; set; }

		/// <remarks/>
		string certificateStatus { get; set; }

		/// <remarks/>
		string upgradeFinishTime { get; set; }

		/// <remarks/>
		string deviceMobilityMode { get; set; }

		/// <remarks/>
		XFkType roamingDevicePoolName { get; set; }

		/// <remarks/>
		string remoteDevice { get; set; }

		/// <remarks/>
		string dndOption { get; set; }

		/// <remarks/>
		string dndRingSetting { get; set; }

		/// <remarks/>
		string dndStatus { get; set; }

		/// <remarks/>
		string isActive { get; set; }

		/// <remarks/>
		string isDualMode { get; set; }

		/// <remarks/>
		XFkType mobilityUserIdName { get; set; }

		/// <remarks/>
		string phoneSuite { get; set; }

		/// <remarks/>
		string phoneServiceDisplay { get; set; }

		/// <remarks/>
		string isProtected { get; set; }

		/// <remarks/>
		XFkType mobileSmartClientProfileName { get; set; }

		/// <remarks/>
		string mtpRequired { get; set; }

		/// <remarks/>
		string mtpPreferedCodec { get; set; }

		/// <summary>
		/// The ssh, digest and secure URL members that follow are plain strings. uuid at the very
		/// end is a string too, so matching it against a Guid value needs parsing or a normalized
		/// string comparison.
		/// </summary>
		XFkType dialRulesName { get; set; }

		/// <remarks/>
		string sshUserId { get; set; }

		/// <remarks/>
		string sshPwd { get; set; }

		/// <remarks/>
		string digestUser { get; set; }

		/// <remarks/>
		string outboundCallRollover { get; set; }

		/// <remarks/>
		string hotlineDevice { get; set; }

		/// <remarks/>
		string secureInformationUrl { get; set; }

		/// <remarks/>
		string secureDirectoryUrl { get; set; }

		/// <remarks/>
		string secureMessageUrl { get; set; }

		/// <remarks/>
		string secureServicesUrl { get; set; }

		/// <remarks/>
		string secureAuthenticationUrl { get; set; }

		/// <remarks/>
		string secureIdleUrl { get; set; }

		/// <remarks/>
		string alwaysUsePrimeLine { get; set; }

		/// <remarks/>
		string alwaysUsePrimeLineForVoiceMessage { get; set; }

		/// <remarks/>
		string ctiid { get; set; }

		/// <remarks/>
		string uuid { get; set; }

	}
    #endregion //IRPhone interface "Returned Phone"
}
