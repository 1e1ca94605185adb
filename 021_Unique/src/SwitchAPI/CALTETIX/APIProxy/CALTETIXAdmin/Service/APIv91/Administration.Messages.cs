namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91 {
    using System;

    // Request and response messages of the Administration operations that no other file declares, written from
    // their use: every request carries the admin session (as getConfigRequest does), every response the result
    // and error text that IAPIResponse reads.

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://admin.spherecom.com/")]
    public class assignUserStationRequest : APIBase.IAdminSessionRequest {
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
    public class assignUserStationResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class backupConfigurationRequest : APIBase.IAdminSessionRequest {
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
    public class backupConfigurationResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class createSoftphoneRequest : APIBase.IAdminSessionRequest {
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
    public class createSoftphoneResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getDefaultLocalizationRequest : APIBase.IAdminSessionRequest {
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
    public class getDefaultLocalizationResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getDefaultMGSettingsRequest : APIBase.IAdminSessionRequest {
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
    public class getDefaultMGSettingsResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getDefaultTelephonyAreaRequest : APIBase.IAdminSessionRequest {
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
    public class getDefaultTelephonyAreaResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getSystemInitializationSettingsRequest : APIBase.IAdminSessionRequest {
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
    public class getSystemInitializationSettingsResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getTrunkStatisticsRequest : APIBase.IAdminSessionRequest {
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
    public class getTrunkStatisticsResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class moveStationConfigRequest : APIBase.IAdminSessionRequest {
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
    public class moveStationConfigResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class getUserAgentsRequest : APIBase.IAdminSessionRequest {
        private APIBase.UserAgentTypes userAgentTypeField;

        public APIBase.UserAgentTypes userAgentType {
            get {
                return this.userAgentTypeField;
            }
            set {
                this.userAgentTypeField = value;
            }
        }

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
    public class resetForcedPresenceResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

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
    public class searchRecordAddressGroupRightsResponse : APIBase.IAPIResponse {
        private APIBase.ConfigResult resultField;

        public APIBase.ConfigResult result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        private string errorInfoField;

        public string errorInfo {
            get {
                return this.errorInfoField;
            }
            set {
                this.errorInfoField = value;
            }
        }

        private APIBase.RecordAddressGroupRight[] recordAddressGroupRightsField;

        public APIBase.RecordAddressGroupRight[] recordAddressGroupRights {
            get {
                return this.recordAddressGroupRightsField;
            }
            set {
                this.recordAddressGroupRightsField = value;
            }
        }
    }
}
