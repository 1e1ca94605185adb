namespace Unique.SwitchAPI.Cisco.APIProxy
{
    // Data types of the RIS service (RISService in CiscoRIS.cs) that no file declares. The WSDL is not in the
    // repository: the criteria, result and node types take the shape of their SIP twins declared in CiscoRIS.cs
    // (CmSelectionCriteriaSIP, SelectCmDeviceResultSIP, CmNodeSIP) without the SIP-only Protocol; the other types
    // stand in as the types the calls carry (no code reads a member of them). The Select*Item types are the
    // kinds of SelectItem the service includes beside it.

    /// <remarks>Which devices SelectCmDevice returns.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmSelectionCriteria {
        private System.Nullable<uint> maxReturnedDevicesField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> MaxReturnedDevices {
            get {
                return this.maxReturnedDevicesField;
            }
            set {
                this.maxReturnedDevicesField = value;
            }
        }

        private string classField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Class {
            get {
                return this.classField;
            }
            set {
                this.classField = value;
            }
        }

        private System.Nullable<uint> modelField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }

        private string statusField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }

        private string nodeNameField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string NodeName {
            get {
                return this.nodeNameField;
            }
            set {
                this.nodeNameField = value;
            }
        }

        private string selectByField;

        public string SelectBy {
            get {
                return this.selectByField;
            }
            set {
                this.selectByField = value;
            }
        }

        private SelectItem[] selectItemsField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public SelectItem[] SelectItems {
            get {
                return this.selectItemsField;
            }
            set {
                this.selectItemsField = value;
            }
        }
    }

    /// <remarks>The answer of SelectCmDevice, by node.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectCmDeviceResult {
        private uint totalDevicesFoundField;

        public uint TotalDevicesFound {
            get {
                return this.totalDevicesFoundField;
            }
            set {
                this.totalDevicesFoundField = value;
            }
        }

        private CmNode[] cmNodesField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public CmNode[] CmNodes {
            get {
                return this.cmNodesField;
            }
            set {
                this.cmNodesField = value;
            }
        }
    }

    /// <remarks>One node of the cluster and its devices.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmNode {
        private RisReturnCode returnCodeField;

        public RisReturnCode ReturnCode {
            get {
                return this.returnCodeField;
            }
            set {
                this.returnCodeField = value;
            }
        }

        private string nameField;

        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }

        private bool noChangeField;

        public bool NoChange {
            get {
                return this.noChangeField;
            }
            set {
                this.noChangeField = value;
            }
        }

        private CmDevice[] cmDevicesField;

        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public CmDevice[] CmDevices {
            get {
                return this.cmDevicesField;
            }
            set {
                this.cmDevicesField = value;
            }
        }
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmDevice {
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CtiSelectionCriteria {
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectCtiItemResult {
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CtiNode {
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CtiItem {
    }

    /// <remarks>Carried by the RIS calls; no code reads a member of it.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class ColumnType {
    }

    /// <remarks>A SelectItem naming an application, a device name or a directory number.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectAppItem : SelectItem {
    }

    /// <remarks>A SelectItem naming an application, a device name or a directory number.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectDevName : SelectItem {
    }

    /// <remarks>A SelectItem naming an application, a device name or a directory number.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectDirNumber : SelectItem {
    }

    /// <remarks>Value of a RIS device or line; no code names a member.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public enum DeviceClass {
    }

    /// <remarks>Value of a RIS device or line; no code names a member.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public enum CmDevHttpd {
    }

    /// <remarks>Value of a RIS device or line; no code names a member.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public enum CmDevRegStat {
    }

    /// <remarks>Value of a RIS device or line; no code names a member.</remarks>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public enum CmSingleLineStatus {
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void ExecuteCCMSQLStatementCompletedEventHandler(object sender, ExecuteCCMSQLStatementCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetServerInfoCompletedEventHandler(object sender, GetServerInfoCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class SelectCmDeviceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal SelectCmDeviceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public SelectCmDeviceResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((SelectCmDeviceResult)(this.results[0]));
            }
        }

        public string StateInfo {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class SelectCtiItemCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal SelectCtiItemCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public SelectCtiItemResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((SelectCtiItemResult)(this.results[0]));
            }
        }

        public string StateInfo {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class ExecuteCCMSQLStatementCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal ExecuteCCMSQLStatementCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ColumnValueType[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ColumnValueType[])(this.results[0]));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class GetServerInfoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetServerInfoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ServerInformation[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ServerInformation[])(this.results[0]));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class SelectCmDeviceSIPCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal SelectCmDeviceSIPCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public SelectCmDeviceResultSIP Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((SelectCmDeviceResultSIP)(this.results[0]));
            }
        }

        public string StateInfo {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
}
