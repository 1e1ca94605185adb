namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv85 {
    using APIv91;
    using System.Xml.Serialization;
    using System;
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class getConfigResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private ConfigObject configObjectField;
        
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
        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class listConfigRequest {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class listConfigResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.User[] usersField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Profile[] profilesField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Address[] addressesField;
        
        private Station[] stationsField;
        
        private Trunk[] trunksField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.PickupGroup[] pickupGroupsField;
        
        private Zone[] zonesField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.TelephonyArea[] telephonyAreasField;
        
        private DeviceDetails[] deviceDetailsField;
        
        private SoftTrunk[] softTrunksField;
        
        private DIDMap[] dIDMapsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LocalizationSetting[] localizationSettingsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.MulticastGroup[] multicastGroupsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup[] addressGroupsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroupAssociation[] addressGroupAssociationsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroup[] userGroupsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroupAssociation[] userGroupAssociationsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressRight[] recordAddressRightsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressGroupRight[] recordAddressGroupRightsField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LAN[] lansField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("users", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.User[] users {
            get {
                return this.usersField;
            }
            set {
                this.usersField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("profiles", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Profile[] profiles {
            get {
                return this.profilesField;
            }
            set {
                this.profilesField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("addresses", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Address[] addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("stations", IsNullable=false)]
        public Station[] stations {
            get {
                return this.stationsField;
            }
            set {
                this.stationsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("trunks", IsNullable=false)]
        public Trunk[] trunks {
            get {
                return this.trunksField;
            }
            set {
                this.trunksField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("pickupGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.PickupGroup[] pickupGroups {
            get {
                return this.pickupGroupsField;
            }
            set {
                this.pickupGroupsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("zones", IsNullable=false)]
        public Zone[] zones {
            get {
                return this.zonesField;
            }
            set {
                this.zonesField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("telephonyAreas", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.TelephonyArea[] telephonyAreas {
            get {
                return this.telephonyAreasField;
            }
            set {
                this.telephonyAreasField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("deviceDetails", IsNullable=false)]
        public DeviceDetails[] deviceDetails {
            get {
                return this.deviceDetailsField;
            }
            set {
                this.deviceDetailsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("softTrunks", IsNullable=false)]
        public SoftTrunk[] softTrunks {
            get {
                return this.softTrunksField;
            }
            set {
                this.softTrunksField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("DIDMaps", IsNullable=false)]
        public DIDMap[] DIDMaps {
            get {
                return this.dIDMapsField;
            }
            set {
                this.dIDMapsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("localizationSettings", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LocalizationSetting[] localizationSettings {
            get {
                return this.localizationSettingsField;
            }
            set {
                this.localizationSettingsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("multicastGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.MulticastGroup[] multicastGroups {
            get {
                return this.multicastGroupsField;
            }
            set {
                this.multicastGroupsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup[] addressGroups {
            get {
                return this.addressGroupsField;
            }
            set {
                this.addressGroupsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroupAssociations", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroupAssociation[] addressGroupAssociations {
            get {
                return this.addressGroupAssociationsField;
            }
            set {
                this.addressGroupAssociationsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("userGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroup[] userGroups {
            get {
                return this.userGroupsField;
            }
            set {
                this.userGroupsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("userGroupAssociations", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroupAssociation[] userGroupAssociations {
            get {
                return this.userGroupAssociationsField;
            }
            set {
                this.userGroupAssociationsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("recordAddressRights", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressRight[] recordAddressRights {
            get {
                return this.recordAddressRightsField;
            }
            set {
                this.recordAddressRightsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("recordAddressGroupRights", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressGroupRight[] recordAddressGroupRights {
            get {
                return this.recordAddressGroupRightsField;
            }
            set {
                this.recordAddressGroupRightsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("lans", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.LAN[] lans {
            get {
                return this.lansField;
            }
            set {
                this.lansField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class addConfigRequest {
        
        private ConfigObject configObjectField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class modifyConfigRequest {
        
        private ConfigObject configObjectField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class removeConfigRequest {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigObjectType configObjectTypeField;
        
        private string objectIdField;
        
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
        public string objectId {
            get {
                return this.objectIdField;
            }
            set {
                this.objectIdField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressesRequest {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressType addressTypeField;
        
        private bool addressTypeFieldSpecified;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressCategory addressCategoryField;
        
        private bool addressCategoryFieldSpecified;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressBehavior addressBehaviorField;
        
        private bool addressBehaviorFieldSpecified;
        
        private string addressValueField;
        
        private string addressNameField;
        
        private string zoneField;
        
        private string userField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressType addressType {
            get {
                return this.addressTypeField;
            }
            set {
                this.addressTypeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressTypeSpecified {
            get {
                return this.addressTypeFieldSpecified;
            }
            set {
                this.addressTypeFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressCategory addressCategory {
            get {
                return this.addressCategoryField;
            }
            set {
                this.addressCategoryField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressCategorySpecified {
            get {
                return this.addressCategoryFieldSpecified;
            }
            set {
                this.addressCategoryFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressBehavior addressBehavior {
            get {
                return this.addressBehaviorField;
            }
            set {
                this.addressBehaviorField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressBehaviorSpecified {
            get {
                return this.addressBehaviorFieldSpecified;
            }
            set {
                this.addressBehaviorFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public string addressValue {
            get {
                return this.addressValueField;
            }
            set {
                this.addressValueField = value;
            }
        }
        
        /// <remarks/>
        public string addressName {
            get {
                return this.addressNameField;
            }
            set {
                this.addressNameField = value;
            }
        }
        
        /// <remarks/>
        public string zone {
            get {
                return this.zoneField;
            }
            set {
                this.zoneField = value;
            }
        }
        
        /// <remarks/>
        public string user {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressesResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Address[] addressesField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("addresses", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Address[] addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchStationsRequest {
        
        private string addressIdField;
        
        private string stationNameField;
        
        private string deviceIdField;
        
        private string userField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
            }
        }
        
        /// <remarks/>
        public string stationName {
            get {
                return this.stationNameField;
            }
            set {
                this.stationNameField = value;
            }
        }
        
        /// <remarks/>
        public string deviceId {
            get {
                return this.deviceIdField;
            }
            set {
                this.deviceIdField = value;
            }
        }
        
        /// <remarks/>
        public string user {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchStationsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Station[] stationsField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("stations", IsNullable=false)]
        public Station[] stations {
            get {
                return this.stationsField;
            }
            set {
                this.stationsField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchTrunksRequest {
        
        private string addressIdField;
        
        private string deviceIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
            }
        }
        
        /// <remarks/>
        public string deviceId {
            get {
                return this.deviceIdField;
            }
            set {
                this.deviceIdField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchTrunksResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Trunk[] trunksField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("trunks", IsNullable=false)]
        public Trunk[] trunks {
            get {
                return this.trunksField;
            }
            set {
                this.trunksField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressGroupsRequest {
        
        private string multicastGroupIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string multicastGroupId {
            get {
                return this.multicastGroupIdField;
            }
            set {
                this.multicastGroupIdField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressGroupsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup[] addressGroupsField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroups", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroup[] addressGroups {
            get {
                return this.addressGroupsField;
            }
            set {
                this.addressGroupsField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressGroupAssociationsRequest {
        
        private string addressGroupIdField;
        
        private string addressIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string addressGroupId {
            get {
                return this.addressGroupIdField;
            }
            set {
                this.addressGroupIdField = value;
            }
        }
        
        /// <remarks/>
        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchAddressGroupAssociationsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroupAssociation[] addressGroupAssociationsField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroupAssociations", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.AddressGroupAssociation[] addressGroupAssociations {
            get {
                return this.addressGroupAssociationsField;
            }
            set {
                this.addressGroupAssociationsField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchUserGroupAssociationsRequest {
        
        private string userGroupIdField;
        
        private string userIdField;
        
        private string adminSessionField;
        
        /// <remarks/>
        public string userGroupId {
            get {
                return this.userGroupIdField;
            }
            set {
                this.userGroupIdField = value;
            }
        }
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchUserGroupAssociationsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroupAssociation[] userGroupAssociationsField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("userGroupAssociations", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.UserGroupAssociation[] userGroupAssociations {
            get {
                return this.userGroupAssociationsField;
            }
            set {
                this.userGroupAssociationsField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchRecordAddressRightsRequest {
        
        private string userIdField;
        
        private string addressIdField;
        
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
        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchRecordAddressRightsResponse {
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ConfigResult resultField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressRight[] recordAddressRightsField;
        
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
        [System.Xml.Serialization.XmlArrayItemAttribute("recordAddressRights", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.RecordAddressRight[] recordAddressRights {
            get {
                return this.recordAddressRightsField;
            }
            set {
                this.recordAddressRightsField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class searchRecordAddressGroupRightsRequest {
        
        private string userIdField;
        
        private string addressGroupIdField;
        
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
        public string addressGroupId {
            get {
                return this.addressGroupIdField;
            }
            set {
                this.addressGroupIdField = value;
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
}
