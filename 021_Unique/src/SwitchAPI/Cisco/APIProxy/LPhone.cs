#pragma warning disable 1591

namespace Unique.SwitchAPI.Cisco.APIProxy {
    
    /// <summary>
    /// The class has no constructor, so the implicit public parameterless one is used.
    /// XmlSerializer needs that constructor to create instances while reading. No XmlType or
    /// XmlRoot attribute is present. When an LPhone is a member of another serialized type, that
    /// member decides the element name; when it is serialized directly, the root element is named
    /// LPhone. Every field starts as null, and null members are left out of the output.
    /// </summary>
    public class LPhone {
        
        /// <summary>
        /// Each backing field is used only by the property of the same stem, and no member reads or
        /// changes another member's field. Because of that, setting one value never resets or
        /// checks another, and fields can be assigned in any order. The list order here does not
        /// affect the XML; element order comes from the property declarations below.
        /// </summary>
        private string nameField;
        
        private string descriptionField;
        
        private string productField;
        
        private string modelField;
        
        private string classField;
        
        private string protocolField;
        
        private string protocolSideField;
        
        /// <summary>
        /// Fields of type XFkType hold nested values that are written as child elements with their
        /// own content, not as flat text. This class never builds or inspects them; they stay null
        /// unless a caller or the serializer assigns them.
        /// </summary>
        private XFkType callingSearchSpaceNameField;
        
        private XFkType devicePoolNameField;
        
        private XFkType commonDeviceConfigNameField;
        
        private XFkType commonPhoneConfigNameField;
        
        private string networkLocationField;
        
        private XFkType locationNameField;
        
        private XFkType mediaResourceListNameField;
        
        private string networkHoldMohAudioSourceIdField;
        
        private string userHoldMohAudioSourceIdField;
        
        private XFkType automatedAlternateRoutingCssNameField;
        
        private XFkType aarNeighborhoodNameField;
        
        /// <summary>
        /// This and currentConfigField are the only fields typed as XLoadInformation and
        /// LPhoneCurrentConfig. Like the XFkType fields, they come out as nested elements, and they
        /// stay null until something sets them.
        /// </summary>
        private XLoadInformation loadInformationField;
        
        private string traceFlagField;
        
        private string mlppIndicationStatusField;
        
        private string preemptionField;
        
        private string useTrustedRelayPointField;
        
        private string retryVideoCallAsAudioField;
        
        private XFkType securityProfileNameField;
        
        private XFkType sipProfileNameField;
        
        private XFkType cgpnTransformationCssNameField;
        
        private string useDevicePoolCgpnTransformCssField;
        
        private XFkType geoLocationNameField;
        
        private XFkType geoLocationFilterNameField;
        
        private string sendGeoLocationField;
        
        private string numberOfButtonsField;
        
        private XFkType phoneTemplateNameField;
        
        private XFkType primaryPhoneNameField;
        
        private string ringSettingIdleBlfAudibleAlertField;
        
        private string ringSettingBusyBlfAudibleAlertField;
        
        private string userlocaleField;
        
        private string networkLocaleField;
        
        private string idleTimeoutField;
        
        private string authenticationUrlField;
        
        private string directoryUrlField;
        
        private string idleUrlField;
        
        private string informationUrlField;
        
        private string messagesUrlField;
        
        private string proxyServerUrlField;
        
        private string servicesUrlField;
        
        private XFkType softkeyTemplateNameField;
        
        private string loginUserIdField;
        
        private XFkType defaultProfileNameField;
        
        private string enableExtensionMobilityField;
        
        private XFkType currentProfileNameField;
        
        private string loginTimeField;
        
        private string loginDurationField;
        
        /// <summary>
        /// Holds the nested element read from or written to currentConfig. Nothing in this class
        /// copies or merges it with the flat fields of similar names, so the two sets of values can
        /// differ freely.
        /// </summary>
        private LPhoneCurrentConfig currentConfigField;
        
        private string singleButtonBargeField;
        
        private string joinAcrossLinesField;
        
        private string builtInBridgeStatusField;
        
        private string callInfoPrivacyStatusField;
        
        private string hlogStatusField;
        
        private XFkType ownerUserNameField;
        
        private string ignorePresentationIndicatorsField;
        
        private string packetCaptureModeField;
        
        private string packetCaptureDurationField;
        
        private XFkType subscribeCallingSearchSpaceNameField;
        
        private XFkType rerouteCallingSearchSpaceNameField;
        
        private string allowCtiControlFlagField;
        
        private XFkType presenceGroupNameField;
        
        private string unattendedPortField;
        
        private string requireDtmfReceptionField;
        
        private string rfc2833DisabledField;
        
        private string certificateOperationField;
        
        private string authenticationModeField;
        
        private string keySizeField;
        
        private string authenticationStringField;
        
        private string certificateStatusField;
        
        private string upgradeFinishTimeField;

        private string deviceMobilityModeField;
        
        private XFkType roamingDevicePoolNameField;
        
        private string remoteDeviceField;
        
        private string dndOptionField;
        
        private string dndRingSettingField;
        
        private string dndStatusField;
        
        private string isActiveField;
        
        private string isDualModeField;
        
        private XFkType mobilityUserIdNameField;
        
        private string phoneSuiteField;
        
        private string phoneServiceDisplayField;
        
        private string isProtectedField;
        
        private XFkType mobileSmartClientProfileNameField;
        
        private string mtpRequiredField;
        
        private string mtpPreferedCodecField;
        
        private XFkType dialRulesNameField;
        
        private string sshUserIdField;
        
        private string digestUserField;
        
        private string outboundCallRolloverField;
        
        private string hotlineDeviceField;
        
        private string secureInformationUrlField;
        
        private string secureDirectoryUrlField;
        
        private string secureMessageUrlField;
        
        private string secureServicesUrlField;
        
        private string secureAuthenticationUrlField;
        
        private string secureIdleUrlField;
        
        private string alwaysUsePrimeLineField;
        
        private string alwaysUsePrimeLineForVoiceMessageField;
        
        /// <summary>
        /// Backs the ctiid attribute. It is kept as a string even though the attribute is declared
        /// positiveInteger, so no numeric parsing or range check happens in this class.
        /// </summary>
        private string ctiidField;

        /// <summary>
        /// Backs the uuid attribute. It is an ordinary string with no format checks here.
        /// </summary>
        private string uuidField;


        /// <summary>
        /// Unqualified form means the element is written without a namespace prefix and in no
        /// namespace, even when the parent type has one. No ElementName is given, so the element
        /// name is the property name exactly as spelled. Renaming the property changes the XML
        /// element name. Example: name = "Desk1" is written as &lt;name&gt;Desk1&lt;/name&gt;.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <summary>
        /// The serializer treats null and empty differently. A null description is omitted
        /// entirely. An empty string is written as an empty &lt;description /&gt; element, and
        /// reading that element back gives "" rather than null. Callers that need to clear a value
        /// on the far side must choose between these two forms on purpose.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        /// <summary>
        /// The setter stores any string unchanged, including null, whitespace or overlong text. Any
        /// limits come from whatever consumes the XML, not from this class.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        /// <summary>
        /// The @ prefix lets the C# keyword class be used as a property name. The @ is not part of
        /// the identifier, so the XML element is written as &lt;class&gt;. Callers refer to it in
        /// code as obj.@class.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string @class {
            get {
                return this.classField;
            }
            set {
                this.classField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string protocol {
            get {
                return this.protocolField;
            }
            set {
                this.protocolField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string protocolSide {
            get {
                return this.protocolSideField;
            }
            set {
                this.protocolSideField = value;
            }
        }
        
        /// <summary>
        /// This is the first XFkType-valued property in declaration order. Each property of this
        /// type produces a child element holding the nested content of the assigned value. If it is
        /// left null, the element is skipped, so the receiver sees no element for it at all.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callingSearchSpaceName {
            get {
                return this.callingSearchSpaceNameField;
            }
            set {
                this.callingSearchSpaceNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType devicePoolName {
            get {
                return this.devicePoolNameField;
            }
            set {
                this.devicePoolNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType commonDeviceConfigName {
            get {
                return this.commonDeviceConfigNameField;
            }
            set {
                this.commonDeviceConfigNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType commonPhoneConfigName {
            get {
                return this.commonPhoneConfigNameField;
            }
            set {
                this.commonPhoneConfigNameField = value;
            }
        }
        
        /// <summary>
        /// Like most settings in this class, networkLocation is a string, not an enum. Any text is
        /// accepted and sent out verbatim, and reading it back gives the exact text that was
        /// received.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string networkLocation {
            get {
                return this.networkLocationField;
            }
            set {
                this.networkLocationField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType locationName {
            get {
                return this.locationNameField;
            }
            set {
                this.locationNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType mediaResourceListName {
            get {
                return this.mediaResourceListNameField;
            }
            set {
                this.mediaResourceListNameField = value;
            }
        }
        
        /// <summary>
        /// The identifier is carried as a string, so a value such as "1" is written as
        /// &lt;networkHoldMohAudioSourceId&gt;1&lt;/networkHoldMohAudioSourceId&gt; without any
        /// numeric conversion. Leading zeros or spaces survive the round trip unchanged.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string networkHoldMohAudioSourceId {
            get {
                return this.networkHoldMohAudioSourceIdField;
            }
            set {
                this.networkHoldMohAudioSourceIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string userHoldMohAudioSourceId {
            get {
                return this.userHoldMohAudioSourceIdField;
            }
            set {
                this.userHoldMohAudioSourceIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType automatedAlternateRoutingCssName {
            get {
                return this.automatedAlternateRoutingCssNameField;
            }
            set {
                this.automatedAlternateRoutingCssNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType aarNeighborhoodName {
            get {
                return this.aarNeighborhoodNameField;
            }
            set {
                this.aarNeighborhoodNameField = value;
            }
        }
        
        /// <summary>
        /// This element carries a nested XLoadInformation value. Its inner layout is defined by
        /// that type, and this property only passes the object through. Replacing it replaces the
        /// whole nested value; nothing is merged.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XLoadInformation loadInformation {
            get {
                return this.loadInformationField;
            }
            set {
                this.loadInformationField = value;
            }
        }
        
        /// <summary>
        /// Flag-like settings from here on are also strings, so the class places no limit on
        /// spellings such as true/false or t/f. Whatever text is set is what gets serialized. A
        /// caller comparing values must match the exact text the other side uses.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string traceFlag {
            get {
                return this.traceFlagField;
            }
            set {
                this.traceFlagField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mlppIndicationStatus {
            get {
                return this.mlppIndicationStatusField;
            }
            set {
                this.mlppIndicationStatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string preemption {
            get {
                return this.preemptionField;
            }
            set {
                this.preemptionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string useTrustedRelayPoint {
            get {
                return this.useTrustedRelayPointField;
            }
            set {
                this.useTrustedRelayPointField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string retryVideoCallAsAudio {
            get {
                return this.retryVideoCallAsAudioField;
            }
            set {
                this.retryVideoCallAsAudioField = value;
            }
        }
        
        /// <summary>
        /// This property and sipProfileName are separate XFkType references, and nothing here links
        /// them. Setting one has no effect on the other.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType securityProfileName {
            get {
                return this.securityProfileNameField;
            }
            set {
                this.securityProfileNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType sipProfileName {
            get {
                return this.sipProfileNameField;
            }
            set {
                this.sipProfileNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType cgpnTransformationCssName {
            get {
                return this.cgpnTransformationCssNameField;
            }
            set {
                this.cgpnTransformationCssNameField = value;
            }
        }
        
        /// <summary>
        /// This flag and cgpnTransformationCssName above are independent fields. The class does not
        /// enforce any relationship between them, so any combination can be sent.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string useDevicePoolCgpnTransformCss {
            get {
                return this.useDevicePoolCgpnTransformCssField;
            }
            set {
                this.useDevicePoolCgpnTransformCssField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType geoLocationName {
            get {
                return this.geoLocationNameField;
            }
            set {
                this.geoLocationNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType geoLocationFilterName {
            get {
                return this.geoLocationFilterNameField;
            }
            set {
                this.geoLocationFilterNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string sendGeoLocation {
            get {
                return this.sendGeoLocationField;
            }
            set {
                this.sendGeoLocationField = value;
            }
        }
        
        /// <summary>
        /// The count is held as text, so numberOfButtons = "12" is written as
        /// &lt;numberOfButtons&gt;12&lt;/numberOfButtons&gt;. Nothing here rejects "abc", a
        /// negative number or an empty string. Code that needs a number must parse it and handle
        /// failure itself.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string numberOfButtons {
            get {
                return this.numberOfButtonsField;
            }
            set {
                this.numberOfButtonsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType phoneTemplateName {
            get {
                return this.phoneTemplateNameField;
            }
            set {
                this.phoneTemplateNameField = value;
            }
        }
        
        /// <summary>
        /// A nested reference element like the others of this type. The class keeps no link between
        /// this value and the phone's own name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType primaryPhoneName {
            get {
                return this.primaryPhoneNameField;
            }
            set {
                this.primaryPhoneNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ringSettingIdleBlfAudibleAlert {
            get {
                return this.ringSettingIdleBlfAudibleAlertField;
            }
            set {
                this.ringSettingIdleBlfAudibleAlertField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ringSettingBusyBlfAudibleAlert {
            get {
                return this.ringSettingBusyBlfAudibleAlertField;
            }
            set {
                this.ringSettingBusyBlfAudibleAlertField = value;
            }
        }
        
        /// <summary>
        /// The property name is all lowercase, and the element name copies it exactly:
        /// &lt;userlocale&gt;. Changing its casing would change the wire name and break matching
        /// with existing XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string userlocale {
            get {
                return this.userlocaleField;
            }
            set {
                this.userlocaleField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string networkLocale {
            get {
                return this.networkLocaleField;
            }
            set {
                this.networkLocaleField = value;
            }
        }
        
        /// <summary>
        /// The timeout is stored as a string with no unit conversion. Whatever the caller supplies,
        /// for example "60", is emitted unchanged, and no default is applied when it is left null;
        /// the element is then omitted.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string idleTimeout {
            get {
                return this.idleTimeoutField;
            }
            set {
                this.idleTimeoutField = value;
            }
        }
        
        /// <summary>
        /// The URL properties in this group are plain strings with no Uri parsing or validation. A
        /// malformed or relative value goes out exactly as given. Reading returns the raw text,
        /// including any escaping the XML reader has already undone.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string authenticationUrl {
            get {
                return this.authenticationUrlField;
            }
            set {
                this.authenticationUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string directoryUrl {
            get {
                return this.directoryUrlField;
            }
            set {
                this.directoryUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string idleUrl {
            get {
                return this.idleUrlField;
            }
            set {
                this.idleUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string informationUrl {
            get {
                return this.informationUrlField;
            }
            set {
                this.informationUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string messagesUrl {
            get {
                return this.messagesUrlField;
            }
            set {
                this.messagesUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string proxyServerUrl {
            get {
                return this.proxyServerUrlField;
            }
            set {
                this.proxyServerUrlField = value;
            }
        }
        
        /// <summary>
        /// servicesUrl and secureServicesUrl further down are separate fields. Setting one does not
        /// fill in the other.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string servicesUrl {
            get {
                return this.servicesUrlField;
            }
            set {
                this.servicesUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType softkeyTemplateName {
            get {
                return this.softkeyTemplateNameField;
            }
            set {
                this.softkeyTemplateNameField = value;
            }
        }
        
        /// <summary>
        /// loginUserId is a flat string, while related names such as defaultProfileName and
        /// currentProfileName are XFkType nested elements. Code that copies between them must
        /// convert forms itself, because this class offers no helper for it.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string loginUserId {
            get {
                return this.loginUserIdField;
            }
            set {
                this.loginUserIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType defaultProfileName {
            get {
                return this.defaultProfileNameField;
            }
            set {
                this.defaultProfileNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string enableExtensionMobility {
            get {
                return this.enableExtensionMobilityField;
            }
            set {
                this.enableExtensionMobilityField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType currentProfileName {
            get {
                return this.currentProfileNameField;
            }
            set {
                this.currentProfileNameField = value;
            }
        }
        
        /// <summary>
        /// Both loginTime and loginDuration are carried as strings, so no time or duration parsing
        /// happens here. Any arithmetic on them is the caller's job, including what to do when one
        /// of them is null or not numeric.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string loginTime {
            get {
                return this.loginTimeField;
            }
            set {
                this.loginTimeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string loginDuration {
            get {
                return this.loginDurationField;
            }
            set {
                this.loginDurationField = value;
            }
        }
        
        /// <summary>
        /// Carries a nested LPhoneCurrentConfig element. Because the flat properties and this
        /// nested object are separate, reading a value from one does not reflect the other, even
        /// when their names overlap.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public LPhoneCurrentConfig currentConfig {
            get {
                return this.currentConfigField;
            }
            set {
                this.currentConfigField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string singleButtonBarge {
            get {
                return this.singleButtonBargeField;
            }
            set {
                this.singleButtonBargeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string joinAcrossLines {
            get {
                return this.joinAcrossLinesField;
            }
            set {
                this.joinAcrossLinesField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string builtInBridgeStatus {
            get {
                return this.builtInBridgeStatusField;
            }
            set {
                this.builtInBridgeStatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callInfoPrivacyStatus {
            get {
                return this.callInfoPrivacyStatusField;
            }
            set {
                this.callInfoPrivacyStatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string hlogStatus {
            get {
                return this.hlogStatusField;
            }
            set {
                this.hlogStatusField = value;
            }
        }
        
        /// <summary>
        /// Another nested reference element. The getter returns whatever was stored and may return
        /// null, so callers must check for null before reading inner members.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType ownerUserName {
            get {
                return this.ownerUserNameField;
            }
            set {
                this.ownerUserNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ignorePresentationIndicators {
            get {
                return this.ignorePresentationIndicatorsField;
            }
            set {
                this.ignorePresentationIndicatorsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string packetCaptureMode {
            get {
                return this.packetCaptureModeField;
            }
            set {
                this.packetCaptureModeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string packetCaptureDuration {
            get {
                return this.packetCaptureDurationField;
            }
            set {
                this.packetCaptureDurationField = value;
            }
        }
        
        /// <summary>
        /// This property and rerouteCallingSearchSpaceName are stored separately from
        /// callingSearchSpaceName above. Setting one never defaults another.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType subscribeCallingSearchSpaceName {
            get {
                return this.subscribeCallingSearchSpaceNameField;
            }
            set {
                this.subscribeCallingSearchSpaceNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType rerouteCallingSearchSpaceName {
            get {
                return this.rerouteCallingSearchSpaceNameField;
            }
            set {
                this.rerouteCallingSearchSpaceNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string allowCtiControlFlag {
            get {
                return this.allowCtiControlFlagField;
            }
            set {
                this.allowCtiControlFlagField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType presenceGroupName {
            get {
                return this.presenceGroupNameField;
            }
            set {
                this.presenceGroupNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string unattendedPort {
            get {
                return this.unattendedPortField;
            }
            set {
                this.unattendedPortField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string requireDtmfReception {
            get {
                return this.requireDtmfReceptionField;
            }
            set {
                this.requireDtmfReceptionField = value;
            }
        }
        
        /// <summary>
        /// The setting is kept as text, so the negated meaning in its name is not interpreted here.
        /// The receiver reads whatever string is set.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string rfc2833Disabled {
            get {
                return this.rfc2833DisabledField;
            }
            set {
                this.rfc2833DisabledField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string certificateOperation {
            get {
                return this.certificateOperationField;
            }
            set {
                this.certificateOperationField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string authenticationMode {
            get {
                return this.authenticationModeField;
            }
            set {
                this.authenticationModeField = value;
            }
        }
        
        /// <summary>
        /// The key size is kept as a string. A value such as "2048" is emitted as written, and no
        /// list of allowed sizes is checked.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string keySize {
            get {
                return this.keySizeField;
            }
            set {
                this.keySizeField = value;
            }
        }
        
        /// <summary>
        /// The string is stored and serialized as plain text like every other field. The class does
        /// not mask, hash or clear it, so it appears verbatim in any XML produced from this object.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string authenticationString {
            get {
                return this.authenticationStringField;
            }
            set {
                this.authenticationStringField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string certificateStatus {
            get {
                return this.certificateStatusField;
            }
            set {
                this.certificateStatusField = value;
            }
        }
        
        /// <summary>
        /// This time value is a string with no DateTime conversion. Its format is whatever the
        /// source XML or the caller provides.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string upgradeFinishTime {
            get {
                return this.upgradeFinishTimeField;
            }
            set {
                this.upgradeFinishTimeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string deviceMobilityMode {
            get {
                return this.deviceMobilityModeField;
            }
            set {
                this.deviceMobilityModeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType roamingDevicePoolName {
            get {
                return this.roamingDevicePoolNameField;
            }
            set {
                this.roamingDevicePoolNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteDevice {
            get {
                return this.remoteDeviceField;
            }
            set {
                this.remoteDeviceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndOption {
            get {
                return this.dndOptionField;
            }
            set {
                this.dndOptionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndRingSetting {
            get {
                return this.dndRingSettingField;
            }
            set {
                this.dndRingSettingField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndStatus {
            get {
                return this.dndStatusField;
            }
            set {
                this.dndStatusField = value;
            }
        }
        
        /// <summary>
        /// isActive is a string, not a bool. An empty element reads back as "", and a missing
        /// element leaves the field null. Code that treats this as a yes/no value must decide how
        /// to handle null, "" and unknown text.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string isActive {
            get {
                return this.isActiveField;
            }
            set {
                this.isActiveField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string isDualMode {
            get {
                return this.isDualModeField;
            }
            set {
                this.isDualModeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType mobilityUserIdName {
            get {
                return this.mobilityUserIdNameField;
            }
            set {
                this.mobilityUserIdNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string phoneSuite {
            get {
                return this.phoneSuiteField;
            }
            set {
                this.phoneSuiteField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string phoneServiceDisplay {
            get {
                return this.phoneServiceDisplayField;
            }
            set {
                this.phoneServiceDisplayField = value;
            }
        }
        
        /// <summary>
        /// Also a string flag with no parsing. Changing the property to bool would change how the
        /// XML text must be formatted and how non-boolean text is handled when it is read.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string isProtected {
            get {
                return this.isProtectedField;
            }
            set {
                this.isProtectedField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType mobileSmartClientProfileName {
            get {
                return this.mobileSmartClientProfileNameField;
            }
            set {
                this.mobileSmartClientProfileNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mtpRequired {
            get {
                return this.mtpRequiredField;
            }
            set {
                this.mtpRequiredField = value;
            }
        }
        
        /// <summary>
        /// The property name is spelled mtpPreferedCodec, and the element name follows that
        /// spelling exactly. Renaming the property would change the element name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mtpPreferedCodec {
            get {
                return this.mtpPreferedCodecField;
            }
            set {
                this.mtpPreferedCodecField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType dialRulesName {
            get {
                return this.dialRulesNameField;
            }
            set {
                this.dialRulesNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string sshUserId {
            get {
                return this.sshUserIdField;
            }
            set {
                this.sshUserIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string digestUser {
            get {
                return this.digestUserField;
            }
            set {
                this.digestUserField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string outboundCallRollover {
            get {
                return this.outboundCallRolloverField;
            }
            set {
                this.outboundCallRolloverField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string hotlineDevice {
            get {
                return this.hotlineDeviceField;
            }
            set {
                this.hotlineDeviceField = value;
            }
        }
        
        /// <summary>
        /// This starts the group of secure URL strings. Each one is independent of its non-secure
        /// counterpart declared earlier, and any of them may be null while its counterpart is set.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureInformationUrl {
            get {
                return this.secureInformationUrlField;
            }
            set {
                this.secureInformationUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureDirectoryUrl {
            get {
                return this.secureDirectoryUrlField;
            }
            set {
                this.secureDirectoryUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureMessageUrl {
            get {
                return this.secureMessageUrlField;
            }
            set {
                this.secureMessageUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureServicesUrl {
            get {
                return this.secureServicesUrlField;
            }
            set {
                this.secureServicesUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureAuthenticationUrl {
            get {
                return this.secureAuthenticationUrlField;
            }
            set {
                this.secureAuthenticationUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string secureIdleUrl {
            get {
                return this.secureIdleUrlField;
            }
            set {
                this.secureIdleUrlField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string alwaysUsePrimeLine {
            get {
                return this.alwaysUsePrimeLineField;
            }
            set {
                this.alwaysUsePrimeLineField = value;
            }
        }
        
        /// <summary>
        /// This is the last property written as an element. Anything added after it, but before the
        /// attribute properties, is written after this element, because output follows declaration
        /// order.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string alwaysUsePrimeLineForVoiceMessage {
            get {
                return this.alwaysUsePrimeLineForVoiceMessageField;
            }
            set {
                this.alwaysUsePrimeLineForVoiceMessageField = value;
            }
        }
        
        /// <summary>
        /// XmlAttribute makes ctiid an attribute on the enclosing element rather than a child
        /// element. positiveInteger is the declared schema type, but the CLR type stays string, so
        /// no numeric conversion happens here. Example: ctiid = "7" produces ctiid="7". A null
        /// value omits the attribute.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="positiveInteger")]
        public string ctiid {
            get {
                return this.ctiidField;
            }
            set {
                this.ctiidField = value;
            }
        }
        
        /// <summary>
        /// Written as a plain attribute named uuid with no DataType, so any string passes through
        /// unchanged. When the value is null, the attribute is omitted from the output.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string uuid {
            get {
                return this.uuidField;
            }
            set {
                this.uuidField = value;
            }
        }
        
    }
}


#pragma warning restore 1591
