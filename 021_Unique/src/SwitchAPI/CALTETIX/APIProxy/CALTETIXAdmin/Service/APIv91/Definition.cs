namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91 {
    using APIv85;
    using System;


    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public class DIDMapEntry {
        
        private APIBase.AddressType addressTypeField;
        
        private string numberField;
        
        private DialingRule ruleField;
        


        public APIBase.AddressType addressType {
            get {
                return this.addressTypeField;
            }
            set {
                this.addressTypeField = value;
            }
        }
        

        public string number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
        
        public DialingRule rule {
            get {
                return this.ruleField;
            }
            set {
                this.ruleField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public class LineParameter {
        
        private APIBase.LineParameterName nameField;
        
        private string valueField;
        

        public APIBase.LineParameterName name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        

        public string value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public class ConfigObject {
        
        private object itemField;
        
        [System.Xml.Serialization.XmlElementAttribute("DIDMap", typeof(DIDMap))]
        [System.Xml.Serialization.XmlElementAttribute("address", typeof(APIBase.Address))]
        [System.Xml.Serialization.XmlElementAttribute("addressGroup", typeof(APIBase.AddressGroup))]
        [System.Xml.Serialization.XmlElementAttribute("addressGroupAssociation", typeof(APIBase.AddressGroupAssociation))]
        [System.Xml.Serialization.XmlElementAttribute("collaborationSettings", typeof(CollaborationSettings))]
        [System.Xml.Serialization.XmlElementAttribute("deviceDetails", typeof(DeviceDetails))]
        [System.Xml.Serialization.XmlElementAttribute("lan", typeof(APIBase.LAN))]
        [System.Xml.Serialization.XmlElementAttribute("localizationSetting", typeof(APIBase.LocalizationSetting))]
        [System.Xml.Serialization.XmlElementAttribute("mediaServer", typeof(MediaServer))]
        [System.Xml.Serialization.XmlElementAttribute("multicastGroup", typeof(APIBase.MulticastGroup))]
        [System.Xml.Serialization.XmlElementAttribute("oaiAssociation", typeof(OAIAssociation))]
        [System.Xml.Serialization.XmlElementAttribute("oaiDestination", typeof(OAIDestination))]
        [System.Xml.Serialization.XmlElementAttribute("pickupGroup", typeof(APIBase.PickupGroup))]
        [System.Xml.Serialization.XmlElementAttribute("profile", typeof(APIBase.Profile))]
        [System.Xml.Serialization.XmlElementAttribute("recordAddressGroupRight", typeof(APIBase.RecordAddressGroupRight))]
        [System.Xml.Serialization.XmlElementAttribute("recordAddressRight", typeof(APIBase.RecordAddressRight))]
        [System.Xml.Serialization.XmlElementAttribute("softTrunk", typeof(SoftTrunk))]
        [System.Xml.Serialization.XmlElementAttribute("station", typeof(Station))]
        [System.Xml.Serialization.XmlElementAttribute("telephonyArea", typeof(APIBase.TelephonyArea))]
        [System.Xml.Serialization.XmlElementAttribute("trunk", typeof(Trunk))]
        [System.Xml.Serialization.XmlElementAttribute("user", typeof(APIBase.User))]
        [System.Xml.Serialization.XmlElementAttribute("userGroup", typeof(APIBase.UserGroup))]
        [System.Xml.Serialization.XmlElementAttribute("userGroupAssociation", typeof(APIBase.UserGroupAssociation))]
        [System.Xml.Serialization.XmlElementAttribute("zone", typeof(Zone))]
        public object Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class startAdminSessionResponse {
        
        private APIBase.ConfigResult resultField;
        
        private string adminSessionField;
        

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class endAdminSessionRequest {
        
        private string adminSessionField;
        


        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class endAdminSessionResponse {
        
        private APIBase.ConfigResult resultField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getConfigRequest : APIBase.IAdminSessionRequest {
        
        private APIBase.ConfigObjectType configObjectTypeField;
        
        private string objectIdField;
        
        private string adminSessionField;
        


        public APIBase.ConfigObjectType configObjectType {
            get {
                return this.configObjectTypeField;
            }
            set {
                this.configObjectTypeField = value;
            }
        }
        

        public string objectId {
            get {
                return this.objectIdField;
            }
            set {
                this.objectIdField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class getConfigResponse {
        
        private APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private ConfigObject configObjectField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        

        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class listConfigRequest : APIBase.IAdminSessionRequest {
        
        private APIBase.ConfigObjectType configObjectTypeField;
        
        private string adminSessionField;
        


        public APIBase.ConfigObjectType configObjectType {
            get {
                return this.configObjectTypeField;
            }
            set {
                this.configObjectTypeField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class listConfigResponse {
        
        private APIBase.ConfigResult resultField;
        
        private string errorInfoField;
        
        private APIBase.User[] usersField;
        
        private APIBase.Profile[] profilesField;
        
        private APIBase.Address[] addressesField;
        
        private Station[] stationsField;
        
        private Trunk[] trunksField;
        
        private APIBase.PickupGroup[] pickupGroupsField;
        
        private Zone[] zonesField;
        
        private APIBase.TelephonyArea[] telephonyAreasField;
        
        private DeviceDetails[] deviceDetailsField;
        
        private SoftTrunk[] softTrunksField;
        
        private DIDMap[] dIDMapsField;
        
        private APIBase.LocalizationSetting[] localizationSettingsField;
        
        private APIBase.MulticastGroup[] multicastGroupsField;
        
        private APIBase.AddressGroup[] addressGroupsField;
        
        private APIBase.AddressGroupAssociation[] addressGroupAssociationsField;
        
        private APIBase.UserGroup[] userGroupsField;
        
        private APIBase.UserGroupAssociation[] userGroupAssociationsField;
        
        private APIBase.RecordAddressRight[] recordAddressRightsField;
        
        private APIBase.RecordAddressGroupRight[] recordAddressGroupRightsField;
        
        private APIBase.LAN[] lansField;
        
        private MediaServer[] mediaServersField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("users", IsNullable=false)]
        public APIBase.User[] users {
            get {
                return this.usersField;
            }
            set {
                this.usersField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("profiles", IsNullable=false)]
        public APIBase.Profile[] profiles {
            get {
                return this.profilesField;
            }
            set {
                this.profilesField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("addresses", IsNullable=false)]
        public APIBase.Address[] addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("stations", IsNullable=false)]
        public Station[] stations {
            get {
                return this.stationsField;
            }
            set {
                this.stationsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("trunks", IsNullable=false)]
        public Trunk[] trunks {
            get {
                return this.trunksField;
            }
            set {
                this.trunksField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("pickupGroups", IsNullable=false)]
        public APIBase.PickupGroup[] pickupGroups {
            get {
                return this.pickupGroupsField;
            }
            set {
                this.pickupGroupsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("zones", IsNullable=false)]
        public Zone[] zones {
            get {
                return this.zonesField;
            }
            set {
                this.zonesField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("telephonyAreas", IsNullable=false)]
        public APIBase.TelephonyArea[] telephonyAreas {
            get {
                return this.telephonyAreasField;
            }
            set {
                this.telephonyAreasField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("deviceDetails", IsNullable=false)]
        public DeviceDetails[] deviceDetails {
            get {
                return this.deviceDetailsField;
            }
            set {
                this.deviceDetailsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("softTrunks", IsNullable=false)]
        public SoftTrunk[] softTrunks {
            get {
                return this.softTrunksField;
            }
            set {
                this.softTrunksField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("DIDMaps", IsNullable=false)]
        public DIDMap[] DIDMaps {
            get {
                return this.dIDMapsField;
            }
            set {
                this.dIDMapsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("localizationSettings", IsNullable=false)]
        public APIBase.LocalizationSetting[] localizationSettings {
            get {
                return this.localizationSettingsField;
            }
            set {
                this.localizationSettingsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("multicastGroups", IsNullable=false)]
        public APIBase.MulticastGroup[] multicastGroups {
            get {
                return this.multicastGroupsField;
            }
            set {
                this.multicastGroupsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroups", IsNullable=false)]
        public APIBase.AddressGroup[] addressGroups {
            get {
                return this.addressGroupsField;
            }
            set {
                this.addressGroupsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("addressGroupAssociations", IsNullable=false)]
        public APIBase.AddressGroupAssociation[] addressGroupAssociations {
            get {
                return this.addressGroupAssociationsField;
            }
            set {
                this.addressGroupAssociationsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("userGroups", IsNullable=false)]
        public APIBase.UserGroup[] userGroups {
            get {
                return this.userGroupsField;
            }
            set {
                this.userGroupsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("userGroupAssociations", IsNullable=false)]
        public APIBase.UserGroupAssociation[] userGroupAssociations {
            get {
                return this.userGroupAssociationsField;
            }
            set {
                this.userGroupAssociationsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("recordAddressRights", IsNullable=false)]
        public APIBase.RecordAddressRight[] recordAddressRights {
            get {
                return this.recordAddressRightsField;
            }
            set {
                this.recordAddressRightsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("recordAddressGroupRights", IsNullable=false)]
        public APIBase.RecordAddressGroupRight[] recordAddressGroupRights {
            get {
                return this.recordAddressGroupRightsField;
            }
            set {
                this.recordAddressGroupRightsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("lans", IsNullable=false)]
        public APIBase.LAN[] lans {
            get {
                return this.lansField;
            }
            set {
                this.lansField = value;
            }
        }
        
        [System.Xml.Serialization.XmlArrayItemAttribute("mediaserver", IsNullable=false)]
        public MediaServer[] mediaServers {
            get {
                return this.mediaServersField;
            }
            set {
                this.mediaServersField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class addConfigRequest : APIBase.IAdminSessionRequest {
        
        private ConfigObject configObjectField;
        
        private string adminSessionField;
        


        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class modifyConfigRequest : APIBase.IAdminSessionRequest {
        
        private ConfigObject configObjectField;
        
        private string adminSessionField;
        


        public ConfigObject configObject {
            get {
                return this.configObjectField;
            }
            set {
                this.configObjectField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class removeConfigRequest : APIBase.IAdminSessionRequest {
        
        private APIBase.ConfigObjectType configObjectTypeField;
        
        private string objectIdField;
        
        private string adminSessionField;
        


        public APIBase.ConfigObjectType configObjectType {
            get {
                return this.configObjectTypeField;
            }
            set {
                this.configObjectTypeField = value;
            }
        }
        

        public string objectId {
            get {
                return this.objectIdField;
            }
            set {
                this.objectIdField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchAddressesRequest {
        
        private APIBase.AddressType addressTypeField;
        
        private bool addressTypeFieldSpecified;
        
        private APIBase.AddressCategory addressCategoryField;
        
        private bool addressCategoryFieldSpecified;
        
        private APIBase.AddressBehavior addressBehaviorField;
        
        private bool addressBehaviorFieldSpecified;
        
        private string addressValueField;
        
        private string addressNameField;
        
        private string zoneField;
        
        private string userField;
        
        private string adminSessionField;
        


        public APIBase.AddressType addressType {
            get {
                return this.addressTypeField;
            }
            set {
                this.addressTypeField = value;
            }
        }
        

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressTypeSpecified {
            get {
                return this.addressTypeFieldSpecified;
            }
            set {
                this.addressTypeFieldSpecified = value;
            }
        }
        

        public APIBase.AddressCategory addressCategory {
            get {
                return this.addressCategoryField;
            }
            set {
                this.addressCategoryField = value;
            }
        }
        

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressCategorySpecified {
            get {
                return this.addressCategoryFieldSpecified;
            }
            set {
                this.addressCategoryFieldSpecified = value;
            }
        }
        

        public APIBase.AddressBehavior addressBehavior {
            get {
                return this.addressBehaviorField;
            }
            set {
                this.addressBehaviorField = value;
            }
        }
        

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool addressBehaviorSpecified {
            get {
                return this.addressBehaviorFieldSpecified;
            }
            set {
                this.addressBehaviorFieldSpecified = value;
            }
        }
        

        public string addressValue {
            get {
                return this.addressValueField;
            }
            set {
                this.addressValueField = value;
            }
        }
        

        public string addressName {
            get {
                return this.addressNameField;
            }
            set {
                this.addressNameField = value;
            }
        }
        

        public string zone {
            get {
                return this.zoneField;
            }
            set {
                this.zoneField = value;
            }
        }
        

        public string user {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchAddressesResponse {
        
        private APIBase.ConfigResult resultField;
        
        private APIBase.Address[] addressesField;
        
        private string errorInfoField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("addresses", IsNullable=false)]
        public APIBase.Address[] addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
            }
        }
        

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchStationsRequest {
        
        private string addressIdField;
        
        private string stationNameField;
        
        private string deviceIdField;
        
        private string userField;
        
        private string adminSessionField;
        


        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
            }
        }
        

        public string stationName {
            get {
                return this.stationNameField;
            }
            set {
                this.stationNameField = value;
            }
        }
        

        public string deviceId {
            get {
                return this.deviceIdField;
            }
            set {
                this.deviceIdField = value;
            }
        }
        

        public string user {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchStationsResponse {
        
        private APIBase.ConfigResult resultField;
        
        private Station[] stationsField;
        
        private string errorInfoField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("stations", IsNullable=false)]
        public Station[] stations {
            get {
                return this.stationsField;
            }
            set {
                this.stationsField = value;
            }
        }
        

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchTrunksRequest {
        
        private string addressIdField;
        
        private string deviceIdField;
        
        private string adminSessionField;
        


        public string addressId {
            get {
                return this.addressIdField;
            }
            set {
                this.addressIdField = value;
            }
        }
        

        public string deviceId {
            get {
                return this.deviceIdField;
            }
            set {
                this.deviceIdField = value;
            }
        }
        

        public string adminSession {
            get {
                return this.adminSessionField;
            }
            set {
                this.adminSessionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class searchTrunksResponse {
        
        private APIBase.ConfigResult resultField;
        
        private Trunk[] trunksField;
        
        private string errorInfoField;
        


        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        

        [System.Xml.Serialization.XmlArrayItemAttribute("trunks", IsNullable=false)]
        public Trunk[] trunks {
            get {
                return this.trunksField;
            }
            set {
                this.trunksField = value;
            }
        }
        

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }
    }
}
