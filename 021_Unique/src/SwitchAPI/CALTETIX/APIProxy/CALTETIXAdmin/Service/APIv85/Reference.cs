namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv85 {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;

#pragma warning disable 1591
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class addConfigResponse : IAPIResponse {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class modifyConfigResponse : IAPIResponse {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public partial class removeConfigResponse : IAPIResponse {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public partial class DeviceDetails : IDeviceDetails, INECRecord {
        
        private string idField;
        
        private string nameField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.DeviceType typeField;
        
        private string mACAddressField;
        
        private bool configuredField;
        
        private string softwareVersionField;
        
        private string descriptionField;
        
        private string lANIdField;
        
        /// <remarks/>
        public override string ToString()
        {
            return CALTETIXToStringHelper.Value(this);
        }
        /// <remarks/>
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        /// <remarks/>
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.DeviceType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        /// <remarks/>
        public string MACAddress {
            get {
                return this.mACAddressField;
            }
            set {
                this.mACAddressField = value;
            }
        }
        
        /// <remarks/>
        public bool configured {
            get {
                return this.configuredField;
            }
            set {
                this.configuredField = value;
            }
        }
        
        /// <remarks/>
        public string softwareVersion {
            get {
                return this.softwareVersionField;
            }
            set {
                this.softwareVersionField = value;
            }
        }
        
        /// <remarks/>
        public string description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        /// <remarks/>
        public string LANId {
            get {
                return this.lANIdField;
            }
            set {
                this.lANIdField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public partial class Station : IStation, INECRecord {
        
        private string idField;
        
        private string nameField;
        
        private DeviceDetails deviceField;
        
        private int portField;
        
        private string profileField;
        
        private string zoneField;
        
        private string pickupGroupField;
        
        private string telephonyAreaField;
        
        private bool inServiceField;
        
        private bool dropLoopCurrentField;
        
        private bool stutterDialToneField;
        
        private string emergencyAddressIdField;
        
        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.StationAddress[] addressesField;
        
        private string ipAddressField;
        
        private string localizationSettingField;
        
        private bool hotDeskEnabledField;

        private bool hotDeskEnabledFieldSpecified;
        
        private string codecOverrideField;

        /// <remarks/>
        public override string ToString()
        {
            return CALTETIXToStringHelper.Value(this);
        }

        /// <remarks/>
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        /// <remarks/>
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public DeviceDetails device {
            get {
                return this.deviceField;
            }
            set {
                this.deviceField = value;
            }
        }
        
        /// <remarks/>
        public int port {
            get {
                return this.portField;
            }
            set {
                this.portField = value;
            }
        }
        
        /// <remarks/>
        public string profile {
            get {
                return this.profileField;
            }
            set {
                this.profileField = value;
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
        public string pickupGroup {
            get {
                return this.pickupGroupField;
            }
            set {
                this.pickupGroupField = value;
            }
        }
        
        /// <remarks/>
        public string telephonyArea {
            get {
                return this.telephonyAreaField;
            }
            set {
                this.telephonyAreaField = value;
            }
        }
        
        /// <remarks/>
        public bool inService {
            get {
                return this.inServiceField;
            }
            set {
                this.inServiceField = value;
            }
        }
        
        /// <remarks/>
        public bool dropLoopCurrent {
            get {
                return this.dropLoopCurrentField;
            }
            set {
                this.dropLoopCurrentField = value;
            }
        }
        
        /// <remarks/>
        public bool stutterDialTone {
            get {
                return this.stutterDialToneField;
            }
            set {
                this.stutterDialToneField = value;
            }
        }
        
        /// <remarks/>
        public string emergencyAddressId {
            get {
                return this.emergencyAddressIdField;
            }
            set {
                this.emergencyAddressIdField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("stationAddresses", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.StationAddress[] addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
            }
        }
        
        /// <remarks/>
        public string ipAddress {
            get {
                return this.ipAddressField;
            }
            set {
                this.ipAddressField = value;
            }
        }
        
        /// <remarks/>
        public string localizationSetting {
            get {
                return this.localizationSettingField;
            }
            set {
                this.localizationSettingField = value;
            }
        }
        
        /// <remarks/>
        public bool hotDeskEnabled {
            get {
                return this.hotDeskEnabledField;
            }
            set {
                this.hotDeskEnabledField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool hotDeskEnabledSpecified {
            get {
                return this.hotDeskEnabledFieldSpecified;
            }
            set {
                this.hotDeskEnabledFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public string codecOverride {
            get {
                return this.codecOverrideField;
            }
            set {
                this.codecOverrideField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://admin.spherecom.com/")]
    public partial class Zone : IZone, INECRecord {
        
        private string idField;
        
        private string nameField;
        
        private string callerIDField;
        
        private bool enableMusicOnHoldField;
        
        private string mcastAddressField;
        
        private uint mcastPortField;
        
        private string musicOnHoldFileField;
        
        private bool systemDefaultField;

        private bool systemDefaultFieldSpecified;

        private Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ForwardingProfile[] forwardingProfilesField;

        /// <remarks/>
        public override string ToString()
        {
            return CALTETIXToStringHelper.Value(this);
        }

        /// <remarks/>
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        /// <remarks/>
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public string callerID {
            get {
                return this.callerIDField;
            }
            set {
                this.callerIDField = value;
            }
        }
        
        /// <remarks/>
        public bool enableMusicOnHold {
            get {
                return this.enableMusicOnHoldField;
            }
            set {
                this.enableMusicOnHoldField = value;
            }
        }
        
        /// <remarks/>
        public string mcastAddress {
            get {
                return this.mcastAddressField;
            }
            set {
                this.mcastAddressField = value;
            }
        }
        
        /// <remarks/>
        public uint mcastPort {
            get {
                return this.mcastPortField;
            }
            set {
                this.mcastPortField = value;
            }
        }
        
        /// <remarks/>
        public string MusicOnHoldFile {
            get {
                return this.musicOnHoldFileField;
            }
            set {
                this.musicOnHoldFileField = value;
            }
        }
        
        /// <remarks/>
        public bool systemDefault {
            get {
                return this.systemDefaultField;
            }
            set {
                this.systemDefaultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool systemDefaultSpecified {
            get {
                return this.systemDefaultFieldSpecified;
            }
            set {
                this.systemDefaultFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("forwardingProfiles", IsNullable=false)]
        public Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ForwardingProfile[] forwardingProfiles {
            get {
                return this.forwardingProfilesField;
            }
            set {
                this.forwardingProfilesField = value;
            }
        }
    }
}

#pragma warning restore 1591
