namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91 {
    using APIv85;
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;
    using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
    
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getUserAgentsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserAgent[] userAgentsField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("userAgents", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserAgent[] userAgents {
            get {
                return this.userAgentsField;
            }
            set {
                this.userAgentsField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDefaultZoneRequest {
        
        private string dummyField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string dummy {
            get {
                return this.dummyField;
            }
            set {
                this.dummyField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDefaultZoneResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private Zone zoneField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        
        /// <remarks/>
        public Zone zone {
            get {
                return this.zoneField;
            }
            set {
                this.zoneField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDefaultProfileRequest {
        
        private string dummyField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string dummy {
            get {
                return this.dummyField;
            }
            set {
                this.dummyField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDefaultProfileResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Profile profileField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Profile profile {
            get {
                return this.profileField;
            }
            set {
                this.profileField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getConfigIdsRequest : APIBase.IAdminSessionRequest {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigObjectType configObjectTypeField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigObjectType configObjectType {
            get {
                return this.configObjectTypeField;
            }
            set {
                this.configObjectTypeField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getConfigIdsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private string[] idsField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("strings", IsNullable=false)]
        public string[] ids {
            get {
                return this.idsField;
            }
            set {
                this.idsField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getLicenseInformationRequest {
        
        private string productNameField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string productName {
            get {
                return this.productNameField;
            }
            set {
                this.productNameField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getLicenseInformationResponse {
        
        private bool resultField;
        
        private uint enabledOutsideLinesField;
        
        private int outsideLinesLimitField;
        
        private uint enabledInsideLinesField;
        
        private int insideLinesLimitField;
        
        private uint enabledVMMailboxesField;
        
        private int vmMailboxLimitField;
        
        private uint enabledRecordingPortsField;
        
        private int recordingPortsLimitField;
        
        private uint enabledUsersField;
        
        private int userLimitField;
        
        private bool mlppTurnedOnField;
        
        private bool mlppAllowedField;
        
        private string licenseVersionField;
        
        private string expirationDateField;
        
        private string generationDateField;
        
        private string licenseNumberField;
        
        private string licensedDomainField;
        
        private string currentDomainField;
        
        private bool validDomainField;
        
        private string errorInfoField;
        
        private uint enabledMediaServerApplicationPortsField;
        
        private int mediaServerApplicationPortsLimitField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LicenseValueList thirdPartyValuesField;
        
        private bool ccisAllowedField;
        
        private bool ccisAllowedFieldSpecified;
        
        private bool ccisTurnedOnField;
        
        private bool ccisTurnedOnFieldSpecified;
        
        private uint enabledMobileAccessClientsField;
        
        private bool enabledMobileAccessClientsFieldSpecified;
        
        private int mobileAccessClientsLimitField;
        
        private bool mobileAccessClientsLimitFieldSpecified;
        
        private uint enabledUCAddOnClientsField;
        
        private bool enabledUCAddOnClientsFieldSpecified;
        
        private uint ucAddOnClientsLimitField;
        
        private bool ucAddOnClientsLimitFieldSpecified;
        
        private uint collabHostUsersField;
        
        private bool collabHostUsersFieldSpecified;
        
        private int collabHostUsersLimitField;
        
        private bool collabHostUsersLimitFieldSpecified;
        
        private int collabSessionsLimitField;
        
        private bool collabSessionsLimitFieldSpecified;
        
        /// <remarks/>
        public bool result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledOutsideLines {
            get {
                return this.enabledOutsideLinesField;
            }
            set {
                this.enabledOutsideLinesField = value;
            }
        }
        
        /// <remarks/>
        public int outsideLinesLimit {
            get {
                return this.outsideLinesLimitField;
            }
            set {
                this.outsideLinesLimitField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledInsideLines {
            get {
                return this.enabledInsideLinesField;
            }
            set {
                this.enabledInsideLinesField = value;
            }
        }
        
        /// <remarks/>
        public int insideLinesLimit {
            get {
                return this.insideLinesLimitField;
            }
            set {
                this.insideLinesLimitField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledVMMailboxes {
            get {
                return this.enabledVMMailboxesField;
            }
            set {
                this.enabledVMMailboxesField = value;
            }
        }
        
        /// <remarks/>
        public int vmMailboxLimit {
            get {
                return this.vmMailboxLimitField;
            }
            set {
                this.vmMailboxLimitField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledRecordingPorts {
            get {
                return this.enabledRecordingPortsField;
            }
            set {
                this.enabledRecordingPortsField = value;
            }
        }
        
        /// <remarks/>
        public int recordingPortsLimit {
            get {
                return this.recordingPortsLimitField;
            }
            set {
                this.recordingPortsLimitField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledUsers {
            get {
                return this.enabledUsersField;
            }
            set {
                this.enabledUsersField = value;
            }
        }
        
        /// <remarks/>
        public int userLimit {
            get {
                return this.userLimitField;
            }
            set {
                this.userLimitField = value;
            }
        }
        
        /// <remarks/>
        public bool mlppTurnedOn {
            get {
                return this.mlppTurnedOnField;
            }
            set {
                this.mlppTurnedOnField = value;
            }
        }
        
        /// <remarks/>
        public bool mlppAllowed {
            get {
                return this.mlppAllowedField;
            }
            set {
                this.mlppAllowedField = value;
            }
        }
        
        /// <remarks/>
        public string licenseVersion {
            get {
                return this.licenseVersionField;
            }
            set {
                this.licenseVersionField = value;
            }
        }
        
        /// <remarks/>
        public string expirationDate {
            get {
                return this.expirationDateField;
            }
            set {
                this.expirationDateField = value;
            }
        }
        
        /// <remarks/>
        public string generationDate {
            get {
                return this.generationDateField;
            }
            set {
                this.generationDateField = value;
            }
        }
        
        /// <remarks/>
        public string licenseNumber {
            get {
                return this.licenseNumberField;
            }
            set {
                this.licenseNumberField = value;
            }
        }
        
        /// <remarks/>
        public string licensedDomain {
            get {
                return this.licensedDomainField;
            }
            set {
                this.licensedDomainField = value;
            }
        }
        
        /// <remarks/>
        public string currentDomain {
            get {
                return this.currentDomainField;
            }
            set {
                this.currentDomainField = value;
            }
        }
        
        /// <remarks/>
        public bool validDomain {
            get {
                return this.validDomainField;
            }
            set {
                this.validDomainField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        
        /// <remarks/>
        public uint enabledMediaServerApplicationPorts {
            get {
                return this.enabledMediaServerApplicationPortsField;
            }
            set {
                this.enabledMediaServerApplicationPortsField = value;
            }
        }
        
        /// <remarks/>
        public int mediaServerApplicationPortsLimit {
            get {
                return this.mediaServerApplicationPortsLimitField;
            }
            set {
                this.mediaServerApplicationPortsLimitField = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LicenseValueList thirdPartyValues {
            get {
                return this.thirdPartyValuesField;
            }
            set {
                this.thirdPartyValuesField = value;
            }
        }
        
        /// <remarks/>
        public bool ccisAllowed {
            get {
                return this.ccisAllowedField;
            }
            set {
                this.ccisAllowedField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ccisAllowedSpecified {
            get {
                return this.ccisAllowedFieldSpecified;
            }
            set {
                this.ccisAllowedFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public bool ccisTurnedOn {
            get {
                return this.ccisTurnedOnField;
            }
            set {
                this.ccisTurnedOnField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ccisTurnedOnSpecified {
            get {
                return this.ccisTurnedOnFieldSpecified;
            }
            set {
                this.ccisTurnedOnFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public uint enabledMobileAccessClients {
            get {
                return this.enabledMobileAccessClientsField;
            }
            set {
                this.enabledMobileAccessClientsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool enabledMobileAccessClientsSpecified {
            get {
                return this.enabledMobileAccessClientsFieldSpecified;
            }
            set {
                this.enabledMobileAccessClientsFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public int mobileAccessClientsLimit {
            get {
                return this.mobileAccessClientsLimitField;
            }
            set {
                this.mobileAccessClientsLimitField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mobileAccessClientsLimitSpecified {
            get {
                return this.mobileAccessClientsLimitFieldSpecified;
            }
            set {
                this.mobileAccessClientsLimitFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public uint enabledUCAddOnClients {
            get {
                return this.enabledUCAddOnClientsField;
            }
            set {
                this.enabledUCAddOnClientsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool enabledUCAddOnClientsSpecified {
            get {
                return this.enabledUCAddOnClientsFieldSpecified;
            }
            set {
                this.enabledUCAddOnClientsFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public uint ucAddOnClientsLimit {
            get {
                return this.ucAddOnClientsLimitField;
            }
            set {
                this.ucAddOnClientsLimitField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ucAddOnClientsLimitSpecified {
            get {
                return this.ucAddOnClientsLimitFieldSpecified;
            }
            set {
                this.ucAddOnClientsLimitFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public uint collabHostUsers {
            get {
                return this.collabHostUsersField;
            }
            set {
                this.collabHostUsersField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool collabHostUsersSpecified {
            get {
                return this.collabHostUsersFieldSpecified;
            }
            set {
                this.collabHostUsersFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public int collabHostUsersLimit {
            get {
                return this.collabHostUsersLimitField;
            }
            set {
                this.collabHostUsersLimitField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool collabHostUsersLimitSpecified {
            get {
                return this.collabHostUsersLimitFieldSpecified;
            }
            set {
                this.collabHostUsersLimitFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public int collabSessionsLimit {
            get {
                return this.collabSessionsLimitField;
            }
            set {
                this.collabSessionsLimitField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool collabSessionsLimitSpecified {
            get {
                return this.collabSessionsLimitFieldSpecified;
            }
            set {
                this.collabSessionsLimitFieldSpecified = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class removeOSUserRequest {
        
        private string userIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string userId {
            get {
                return this.userIdField;
            }
            set {
                this.userIdField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class removeOSUserResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getLocalizationSettingRequest {
        
        private string localizationNameField;

        private string adminSessionField;
        
        /// <remarks/>
        public string localizationName {
            get {
                return this.localizationNameField;
            }
            set {
                this.localizationNameField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getLocalizationSettingResponse {
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LocalizationSetting localizationSettingField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LocalizationSetting localizationSetting {
            get {
                return this.localizationSettingField;
            }
            set {
                this.localizationSettingField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDomainUsersRequest {
        
        private string domainNameField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string DomainName {
            get {
                return this.domainNameField;
            }
            set {
                this.domainNameField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getDomainUsersResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.DomainUser[] domainUsersField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("domainUsers", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.DomainUser[] domainUsers {
            get {
                return this.domainUsersField;
            }
            set {
                this.domainUsersField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getEmergencyGroupListForStationRequest {
        
        private string dummyField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string dummy {
            get {
                return this.dummyField;
            }
            set {
                this.dummyField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getEmergencyGroupListForStationResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.EmergencyGroup[] emergencyGroupsField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("emergencyGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.EmergencyGroup[] emergencyGroups {
            get {
                return this.emergencyGroupsField;
            }
            set {
                this.emergencyGroupsField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getCodecOverrideListRequest {
        
        private string dummyField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string dummy {
            get {
                return this.dummyField;
            }
            set {
                this.dummyField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getCodecOverrideListResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.CodecOverride[] codecOverridesField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("codecOverrides", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.CodecOverride[] codecOverrides {
            get {
                return this.codecOverridesField;
            }
            set {
                this.codecOverridesField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchGroupPagingAssociationsRequest {
        
        private string groupPagingAddressIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string groupPagingAddressId {
            get {
                return this.groupPagingAddressIdField;
            }
            set {
                this.groupPagingAddressIdField = value;
            }
        }
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchGroupPagingAssociationsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup addressGroupField;
        
        private string errorInfoField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup addressGroup {
            get {
                return this.addressGroupField;
            }
            set {
                this.addressGroupField = value;
            }
        }
        
        /// <remarks/>
        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class checkAdminSessionAliveRequest {
        
        private string adminSessionField;
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class checkAdminSessionAliveResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
    }

    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class resetForcedPresenceRequest {
        
        private string adminSessionField;
        
        private UserId[] usersToResetField;
        
        private UserId[] usersToExcludeFromResetField;
        
        /// <remarks/>
        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)]
        public UserId[] usersToReset {
            get {
                return this.usersToResetField;
            }
            set {
                this.usersToResetField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)]
        public UserId[] usersToExcludeFromReset {
            get {
                return this.usersToExcludeFromResetField;
            }
            set {
                this.usersToExcludeFromResetField = value;
            }
        }
    }
}
