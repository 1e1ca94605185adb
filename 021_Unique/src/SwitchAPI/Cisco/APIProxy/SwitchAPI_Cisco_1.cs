/*
 * Defines data classes that XmlSerializer writes to and reads from XML for a web-service proxy,
 * with no logic beyond storing values. LPhoneCurrentConfig and LLine each hold one record and map
 * each property to one XML element. ListLineReq builds a line-listing request by wrapping a
 * ListLineReqSearchCriteria and an LLine, and adds paging numbers. Each property is a plain
 * get/set over its own private field, with no checks, conversion or shared state, so the XML holds
 * exactly what the caller set. Null reference properties are left out of the XML, and each
 * value-type number is written only when its ...Specified flag is true.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy {
    using Unique;
    using System.Web.Services;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// Holds one record's settings as strings and XFkType values, plus one int. The int,
    /// mlppDomainId, is the only member that can't be null, so it is the only one paired with a
    /// presence flag. Nothing checks one property against another: setting dndStatus, for example,
    /// does not change or require dndOption or dndRingSetting.
    /// </summary>
    public class LPhoneCurrentConfig {
        
        private string userHoldMohAudioSourceIdField;
        
        private XFkType phoneTemplateNameField;
        
        /// <summary>
        /// Defaults to 0 like any int field, so 0 alone can't tell "left unset" from "set to zero";
        /// mlppDomainIdFieldSpecified carries that difference.
        /// </summary>
        private int mlppDomainIdField;

        /// <summary>
        /// Starts false, so a new instance leaves mlppDomainId out of the XML until the flag is
        /// set.
        /// </summary>
        private bool mlppDomainIdFieldSpecified;

        private string mlppIndicationStatusField;
        
        private string preemptionField;
        
        private XFkType softkeyTemplateNameField;
        
        private string ignorePresentationIndicatorsField;
        
        private string singleButtonBargeField;
        
        private string joinAcrossLinesField;
        
        private string callInfoPrivacyStatusField;
        
        private string dndStatusField;
        
        private string dndRingSettingField;
        
        private string dndOptionField;
        
        private string alwaysUsePrimeLineField;
        
        private string alwaysUsePrimeLineForVoiceMessageField;
        
        private XFkType emccCallingSearchSpaceNameField;
        
        private string deviceNameField;
        
        private string modelField;
        
        private string productField;
        
        private string deviceProtocolField;
        
        private string classField;
        
        private string addressModeField;
        
        private string allowAutoConfigField;
        
        private string remoteSrstOptionField;
        
        private string remoteSrstIpField;
        
        private string remoteSrstPortField;
        
        private string remoteSipSrstIpField;
        
        private string remoteSipSrstPortField;
        
        private string geolocationInfoField;
        
        /// <summary>
        /// Form=Unqualified writes the element with no namespace prefix; the same setting on the
        /// other elements keeps them all in that form, and a reply using qualified child names
        /// would not map onto these properties.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string userHoldMohAudioSourceId {
            get {
                return this.userHoldMohAudioSourceIdField;
            }
            set {
                this.userHoldMohAudioSourceIdField = value;
            }
        }
        
        /// <summary>
        /// The type is XFkType rather than string, so the element's content comes from that type's
        /// own serialization; leaving it null drops the element.
        /// </summary>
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
        /// XmlSerializer always has a value here, so mlppDomainIdSpecified decides whether it is
        /// written. Example: mlppDomainId = 5 with the flag false writes nothing; with the flag
        /// true it writes an element holding 5, and mlppDomainId = 0 with the flag true writes an
        /// element holding 0.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public int mlppDomainId {
            get {
                return this.mlppDomainIdField;
            }
            set {
                this.mlppDomainIdField = value;
            }
        }
        
        /// <summary>
        /// XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to mlppDomainId
        /// only through the name pattern "&lt;property&gt;Specified", so renaming either property
        /// breaks the link. On reading, the flag becomes true when the element is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mlppDomainIdSpecified {
            get {
                return this.mlppDomainIdFieldSpecified;
            }
            set {
                this.mlppDomainIdFieldSpecified = value;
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
        
        /// <summary>
        /// Kept as free text: the class does not limit it to any set of values, and a misspelled
        /// value is sent as-is.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string preemption {
            get {
                return this.preemptionField;
            }
            set {
                this.preemptionField = value;
            }
        }
        
        /// <summary>
        /// Null leaves this element out, which is not the same as sending an empty XFkType object;
        /// an empty object still writes the element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType softkeyTemplateName {
            get {
                return this.softkeyTemplateNameField;
            }
            set {
                this.softkeyTemplateNameField = value;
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
        public string callInfoPrivacyStatus {
            get {
                return this.callInfoPrivacyStatusField;
            }
            set {
                this.callInfoPrivacyStatusField = value;
            }
        }
        
        /// <summary>
        /// This and the other settings held as strings are stored unparsed, so callers must supply
        /// the text form the service expects, such as a flag written as a word rather than a bool.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndStatus {
            get {
                return this.dndStatusField;
            }
            set {
                this.dndStatusField = value;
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
        public string dndOption {
            get {
                return this.dndOptionField;
            }
            set {
                this.dndOptionField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string alwaysUsePrimeLineForVoiceMessage {
            get {
                return this.alwaysUsePrimeLineForVoiceMessageField;
            }
            set {
                this.alwaysUsePrimeLineForVoiceMessageField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType emccCallingSearchSpaceName {
            get {
                return this.emccCallingSearchSpaceNameField;
            }
            set {
                this.emccCallingSearchSpaceNameField = value;
            }
        }
        
        /// <summary>
        /// Plain text with no format or length check; XmlSerializer escapes characters such as
        /// &amp; or &lt; when writing, so callers need not escape them.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string deviceName {
            get {
                return this.deviceNameField;
            }
            set {
                this.deviceNameField = value;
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
        public string deviceProtocol {
            get {
                return this.deviceProtocolField;
            }
            set {
                this.deviceProtocolField = value;
            }
        }
        
        /// <summary>
        /// The @ only escapes the C# keyword and is not part of the name, so the element is written
        /// and read as "class"; the property has to keep this spelling to match the XML.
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
        public string addressMode {
            get {
                return this.addressModeField;
            }
            set {
                this.addressModeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string allowAutoConfig {
            get {
                return this.allowAutoConfigField;
            }
            set {
                this.allowAutoConfigField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteSrstOption {
            get {
                return this.remoteSrstOptionField;
            }
            set {
                this.remoteSrstOptionField = value;
            }
        }
        
        /// <summary>
        /// The address and the port below are strings, not parsed values. A port given as "2000"
        /// goes out as that text, and "70000" or "abc" would be sent just the same, since nothing
        /// here checks the range.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteSrstIp {
            get {
                return this.remoteSrstIpField;
            }
            set {
                this.remoteSrstIpField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteSrstPort {
            get {
                return this.remoteSrstPortField;
            }
            set {
                this.remoteSrstPortField = value;
            }
        }
        
        /// <summary>
        /// Kept separate from remoteSrstIp: each has its own field, and setting one never fills in
        /// the other.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteSipSrstIp {
            get {
                return this.remoteSipSrstIpField;
            }
            set {
                this.remoteSipSrstIpField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string remoteSipSrstPort {
            get {
                return this.remoteSipSrstPortField;
            }
            set {
                this.remoteSipSrstPortField = value;
            }
        }
        
        /// <summary>
        /// Last property of the class; the order in which the properties are declared may decide
        /// the order of the written elements, so adding or moving properties can change the XML
        /// layout.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string geolocationInfo {
            get {
                return this.geolocationInfoField;
            }
            set {
                this.geolocationInfoField = value;
            }
        }
    }
    
    /// <summary>
    /// Holds one record of string and XFkType values, all nullable, so an instance with nothing set
    /// writes an element with only the members that were filled in. It is also used as the type of
    /// ListLineReq.returnedTags.
    /// </summary>
    public class LLine {
        
        /// <summary>
        /// Plain string; the class applies no format rule, so any characters pass through to the
        /// XML.
        /// </summary>
        private string patternField;
        
        private string descriptionField;
        
        private string usageField;
        
        private XFkType routePartitionNameField;
        
        private XFkType aarNeighborhoodNameField;
        
        private string aarDestinationMaskField;
        
        private string aarKeepCallHistoryField;
        
        private string aarVoiceMailEnabledField;
        
        private XFkType callPickupGroupNameField;
        
        private string autoAnswerField;
        
        private string networkHoldMohAudioSourceIdField;
        
        /// <summary>
        /// This field belongs to LLine and is separate from the field of the same name in
        /// LPhoneCurrentConfig; a value set on one object never appears on the other.
        /// </summary>
        private string userHoldMohAudioSourceIdField;
        
        private string alertingNameField;
        
        private string asciiAlertingNameField;
        
        private XFkType presenceGroupNameField;
        
        private XFkType shareLineAppearanceCssNameField;
        
        private XFkType voiceMailProfileNameField;
        
        /// <summary>
        /// Stored as text like the other settings; no list of allowed values is enforced in this
        /// class.
        /// </summary>
        private string patternPrecedenceField;
        
        private string releaseClauseField;
        
        /// <summary>
        /// hrDuration and hrInterval hold numbers as strings, so "0", "-1" or a non-number are all
        /// accepted and sent unchanged.
        /// </summary>
        private string hrDurationField;
        
        private string hrIntervalField;
        
        private string cfaCssPolicyField;
        
        /// <summary>
        /// Null leaves the element out; set it to an XFkType instance only when the element should
        /// appear.
        /// </summary>
        private XFkType defaultActivatedDeviceNameField;
        
        /// <summary>
        /// This field and the three that follow form one group of strings. Each is set and written
        /// on its own, so filling one does not require or change the others.
        /// </summary>
        private string parkMonForwardNoRetrieveDnField;
        
        private string parkMonForwardNoRetrieveIntDnField;
        
        private string parkMonForwardNoRetrieveVmEnabledField;
        
        private string parkMonForwardNoRetrieveIntVmEnabledField;
        
        private XFkType parkMonForwardNoRetrieveCssNameField;
        
        private XFkType parkMonForwardNoRetrieveIntCssNameField;
        
        /// <summary>
        /// A timer value kept as text: no unit or range is applied here, and "60" is sent exactly
        /// as given.
        /// </summary>
        private string parkMonReversionTimerField;
        
        private string partyEntranceToneField;
        
        /// <summary>
        /// Backing field for an XML attribute, not a child element; see uuid below.
        /// </summary>
        private string uuidField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string pattern {
            get {
                return this.patternField;
            }
            set {
                this.patternField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string usage {
            get {
                return this.usageField;
            }
            set {
                this.usageField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType routePartitionName {
            get {
                return this.routePartitionNameField;
            }
            set {
                this.routePartitionNameField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string aarDestinationMask {
            get {
                return this.aarDestinationMaskField;
            }
            set {
                this.aarDestinationMaskField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string aarKeepCallHistory {
            get {
                return this.aarKeepCallHistoryField;
            }
            set {
                this.aarKeepCallHistoryField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string aarVoiceMailEnabled {
            get {
                return this.aarVoiceMailEnabledField;
            }
            set {
                this.aarVoiceMailEnabledField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callPickupGroupName {
            get {
                return this.callPickupGroupNameField;
            }
            set {
                this.callPickupGroupNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string autoAnswer {
            get {
                return this.autoAnswerField;
            }
            set {
                this.autoAnswerField = value;
            }
        }
        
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
        public string alertingName {
            get {
                return this.alertingNameField;
            }
            set {
                this.alertingNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string asciiAlertingName {
            get {
                return this.asciiAlertingNameField;
            }
            set {
                this.asciiAlertingNameField = value;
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
        public XFkType shareLineAppearanceCssName {
            get {
                return this.shareLineAppearanceCssNameField;
            }
            set {
                this.shareLineAppearanceCssNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType voiceMailProfileName {
            get {
                return this.voiceMailProfileNameField;
            }
            set {
                this.voiceMailProfileNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string patternPrecedence {
            get {
                return this.patternPrecedenceField;
            }
            set {
                this.patternPrecedenceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string releaseClause {
            get {
                return this.releaseClauseField;
            }
            set {
                this.releaseClauseField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string hrDuration {
            get {
                return this.hrDurationField;
            }
            set {
                this.hrDurationField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string hrInterval {
            get {
                return this.hrIntervalField;
            }
            set {
                this.hrIntervalField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string cfaCssPolicy {
            get {
                return this.cfaCssPolicyField;
            }
            set {
                this.cfaCssPolicyField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType defaultActivatedDeviceName {
            get {
                return this.defaultActivatedDeviceNameField;
            }
            set {
                this.defaultActivatedDeviceNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string parkMonForwardNoRetrieveDn {
            get {
                return this.parkMonForwardNoRetrieveDnField;
            }
            set {
                this.parkMonForwardNoRetrieveDnField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string parkMonForwardNoRetrieveIntDn {
            get {
                return this.parkMonForwardNoRetrieveIntDnField;
            }
            set {
                this.parkMonForwardNoRetrieveIntDnField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string parkMonForwardNoRetrieveVmEnabled {
            get {
                return this.parkMonForwardNoRetrieveVmEnabledField;
            }
            set {
                this.parkMonForwardNoRetrieveVmEnabledField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string parkMonForwardNoRetrieveIntVmEnabled {
            get {
                return this.parkMonForwardNoRetrieveIntVmEnabledField;
            }
            set {
                this.parkMonForwardNoRetrieveIntVmEnabledField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType parkMonForwardNoRetrieveCssName {
            get {
                return this.parkMonForwardNoRetrieveCssNameField;
            }
            set {
                this.parkMonForwardNoRetrieveCssNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType parkMonForwardNoRetrieveIntCssName {
            get {
                return this.parkMonForwardNoRetrieveIntCssNameField;
            }
            set {
                this.parkMonForwardNoRetrieveIntCssNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string parkMonReversionTimer {
            get {
                return this.parkMonReversionTimerField;
            }
            set {
                this.parkMonReversionTimerField = value;
            }
        }
        
        /// <summary>
        /// Stored as text; nothing here restricts it to true/false words.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string partyEntranceTone {
            get {
                return this.partyEntranceToneField;
            }
            set {
                this.partyEntranceToneField = value;
            }
        }
        
        /// <summary>
        /// Written as an attribute on the LLine element, for example uuid="...", instead of as a
        /// child element. When null, no attribute is written, and on reading it stays null if the
        /// attribute is absent.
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
    
    /// <summary>
    /// Request body for listing lines. It combines search criteria, an LLine used as returnedTags,
    /// and three optional ulong numbers. Each number is written only when its ...Specified flag is
    /// true, so a new instance sends no paging values at all.
    /// </summary>
    public class ListLineReq {
        
        /// <summary>
        /// Null leaves the searchCriteria element out entirely.
        /// </summary>
        private ListLineReqSearchCriteria searchCriteriaField;
        
        /// <summary>
        /// Holds an LLine instead of a dedicated type, so the same properties that describe a line
        /// also decide which child elements this part of the request contains.
        /// </summary>
        private LLine returnedTagsField;
        
        /// <summary>
        /// Each ulong below is paired with a bool flag, because a ulong can't be null; the flags
        /// default to false, which means "don't send".
        /// </summary>
        private ulong skipField;

        private bool skipFieldSpecified;

        private ulong firstField;

        private bool firstFieldSpecified;

        private ulong sequenceField;

        private bool sequenceFieldSpecified;

        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ListLineReqSearchCriteria searchCriteria {
            get {
                return this.searchCriteriaField;
            }
            set {
                this.searchCriteriaField = value;
            }
        }
        
        /// <summary>
        /// Since null LLine properties are left out, only the properties set on this object become
        /// child elements. Example: setting pattern and description only writes exactly those two
        /// elements inside returnedTags.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public LLine returnedTags {
            get {
                return this.returnedTagsField;
            }
            set {
                this.returnedTagsField = value;
            }
        }
        
        /// <summary>
        /// Unsigned, so negative values can't be stored; a value is written only if skipSpecified
        /// is true.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong skip {
            get {
                return this.skipField;
            }
            set {
                this.skipField = value;
            }
        }
        
        /// <summary>
        /// Must be set to true whenever skip should reach the XML. Example: skip = 50 with
        /// skipSpecified false sends no skip element; setting the flag true sends 50.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool skipSpecified {
            get {
                return this.skipFieldSpecified;
            }
            set {
                this.skipFieldSpecified = value;
            }
        }
        
        /// <summary>
        /// Same rule as skip: firstSpecified must be true, or this number is dropped however large
        /// it is.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong first {
            get {
                return this.firstField;
            }
            set {
                this.firstField = value;
            }
        }
        
        /// <summary>
        /// Like skipSpecified, this flag is left out of the XML by XmlIgnore and is found by name;
        /// when reading, it is set to true if a first element was present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool firstSpecified {
            get {
                return this.firstFieldSpecified;
            }
            set {
                this.firstFieldSpecified = value;
            }
        }

        /// <summary>
        /// Written as an attribute of the request element rather than as a child element, and only
        /// when sequenceSpecified is true; a ulong up to 18446744073709551615 is accepted.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ulong sequence {
            get {
                return this.sequenceField;
            }
            set {
                this.sequenceField = value;
            }
        }
        
        /// <summary>
        /// Controls the sequence attribute. With this false the attribute is omitted even if
        /// sequence holds a nonzero value.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool sequenceSpecified {
            get {
                return this.sequenceFieldSpecified;
            }
            set {
                this.sequenceFieldSpecified = value;
            }
        }
    }
    
    /// <summary>
    /// Search filters for ListLineReq, made of three optional strings; any left null are not
    /// written. routePartitionName is a plain string here, while LLine uses XFkType for the same
    /// name, so the two can't be assigned to each other without converting.
    /// </summary>
    public class ListLineReqSearchCriteria {
        
        private string patternField;
        
        private string descriptionField;

        private string routePartitionNameField;

        /// <summary>
        /// Only the text is stored; any matching rule, such as wildcards, is not defined in this
        /// class.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string pattern {
            get {
                return this.patternField;
            }
            set {
                this.patternField = value;
            }
        }
        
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
        /// A string rather than XFkType, so it writes as a single text element with no child
        /// content.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string routePartitionName {
            get {
                return this.routePartitionNameField;
            }
            set {
                this.routePartitionNameField = value;
            }
        }
    }
}
