namespace Unique.SwitchAPI.Cisco.APIProxy
{
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="RisBinding", Namespace="http://schemas.cisco.com/ast/soap/")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CmDevSingleLineStatus))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CmDeviceSIP))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CmNodeSIP))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ServerInformation))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ColumnValueType))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ColumnType))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CtiItem))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CtiNode))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(SelectDirNumber))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(SelectDevName))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(SelectAppItem))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CmDevice))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(CmNode))]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(SelectItem))]
    public class RISService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private AstHeader astHeaderValueField;

        private System.Threading.SendOrPostCallback SelectCmDeviceOperationCompleted;

        private System.Threading.SendOrPostCallback SelectCtiItemOperationCompleted;

        private System.Threading.SendOrPostCallback ExecuteCCMSQLStatementOperationCompleted;

        private System.Threading.SendOrPostCallback GetServerInfoOperationCompleted;

        private System.Threading.SendOrPostCallback SelectCmDeviceSIPOperationCompleted;
        
        public RISService() {
            this.Url = "https://callmanager1.corp.example:8443/realtimeservice/services/RisPort";
        }
        
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri)
        {
            var request = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            request.ProtocolVersion = System.Net.HttpVersion.Version10;
            return request;
        }

        public AstHeader AstHeaderValue {
            get {
                return this.astHeaderValueField;
            }
            set {
                this.astHeaderValueField = value;
            }
        }
        
        public event SelectCmDeviceCompletedEventHandler SelectCmDeviceCompleted;
        
        public event SelectCtiItemCompletedEventHandler SelectCtiItemCompleted;
        
        public event ExecuteCCMSQLStatementCompletedEventHandler ExecuteCCMSQLStatementCompleted;

        public event GetServerInfoCompletedEventHandler GetServerInfoCompleted;

        public event SelectCmDeviceSIPCompletedEventHandler SelectCmDeviceSIPCompleted;
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AstHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.cisco.com/ast/soap/action/#RisPort#SelectCmDevice", RequestNamespace="http://schemas.cisco.com/ast/soap/", ResponseNamespace="http://schemas.cisco.com/ast/soap/")]
        public SelectCmDeviceResult SelectCmDevice(ref string StateInfo, CmSelectionCriteria CmSelectionCriteria) {
            object[] results = this.Invoke("SelectCmDevice", new object[] {
                        StateInfo,
                        CmSelectionCriteria});
            StateInfo = ((string)(results[1]));
            return ((SelectCmDeviceResult)(results[0]));
        }
        
        public System.IAsyncResult BeginSelectCmDevice(string StateInfo, CmSelectionCriteria CmSelectionCriteria, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SelectCmDevice", new object[] {
                        StateInfo,
                        CmSelectionCriteria}, callback, asyncState);
        }
        
        public SelectCmDeviceResult EndSelectCmDevice(System.IAsyncResult asyncResult, out string StateInfo) {
            object[] results = this.EndInvoke(asyncResult);
            StateInfo = ((string)(results[1]));
            return ((SelectCmDeviceResult)(results[0]));
        }
        
        public void SelectCmDeviceAsync(string StateInfo, CmSelectionCriteria CmSelectionCriteria) {
            this.SelectCmDeviceAsync(StateInfo, CmSelectionCriteria, null);
        }
        
        public void SelectCmDeviceAsync(string StateInfo, CmSelectionCriteria CmSelectionCriteria, object userState) {
            if ((this.SelectCmDeviceOperationCompleted == null)) {
                this.SelectCmDeviceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectCmDeviceOperationCompleted);
            }
            this.InvokeAsync("SelectCmDevice", new object[] {
                        StateInfo,
                        CmSelectionCriteria}, this.SelectCmDeviceOperationCompleted, userState);
        }
        
        private void OnSelectCmDeviceOperationCompleted(object arg) {
            if ((this.SelectCmDeviceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectCmDeviceCompleted(this, new SelectCmDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AstHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.cisco.com/ast/soap/action/#RisPort#SelectCtiItem", RequestNamespace="http://schemas.cisco.com/ast/soap/", ResponseNamespace="http://schemas.cisco.com/ast/soap/")]
        public SelectCtiItemResult SelectCtiItem(ref string StateInfo, CtiSelectionCriteria CtiSelectionCriteria) {
            object[] results = this.Invoke("SelectCtiItem", new object[] {
                        StateInfo,
                        CtiSelectionCriteria});
            StateInfo = ((string)(results[1]));
            return ((SelectCtiItemResult)(results[0]));
        }
        
        public System.IAsyncResult BeginSelectCtiItem(string StateInfo, CtiSelectionCriteria CtiSelectionCriteria, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SelectCtiItem", new object[] {
                        StateInfo,
                        CtiSelectionCriteria}, callback, asyncState);
        }
        
        public SelectCtiItemResult EndSelectCtiItem(System.IAsyncResult asyncResult, out string StateInfo) {
            object[] results = this.EndInvoke(asyncResult);
            StateInfo = ((string)(results[1]));
            return ((SelectCtiItemResult)(results[0]));
        }
        
        public void SelectCtiItemAsync(string StateInfo, CtiSelectionCriteria CtiSelectionCriteria) {
            this.SelectCtiItemAsync(StateInfo, CtiSelectionCriteria, null);
        }
        
        public void SelectCtiItemAsync(string StateInfo, CtiSelectionCriteria CtiSelectionCriteria, object userState) {
            if ((this.SelectCtiItemOperationCompleted == null)) {
                this.SelectCtiItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectCtiItemOperationCompleted);
            }
            this.InvokeAsync("SelectCtiItem", new object[] {
                        StateInfo,
                        CtiSelectionCriteria}, this.SelectCtiItemOperationCompleted, userState);
        }
        
        private void OnSelectCtiItemOperationCompleted(object arg) {
            if ((this.SelectCtiItemCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectCtiItemCompleted(this, new SelectCtiItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AstHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.cisco.com/ast/soap/action/#PerfmonPort#ExecuteCCMSQLStatement", RequestNamespace="http://schemas.cisco.com/ast/soap/", ResponseNamespace="http://schemas.cisco.com/ast/soap/")]
        [return: System.Xml.Serialization.SoapElementAttribute("ExcuteSQLOutputData")]
        public ColumnValueType[] ExecuteCCMSQLStatement(string ExecuteSQLInputData, ColumnType[] GetColumns) {
            object[] results = this.Invoke("ExecuteCCMSQLStatement", new object[] {
                        ExecuteSQLInputData,
                        GetColumns});
            return ((ColumnValueType[])(results[0]));
        }
        
        public System.IAsyncResult BeginExecuteCCMSQLStatement(string ExecuteSQLInputData, ColumnType[] GetColumns, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ExecuteCCMSQLStatement", new object[] {
                        ExecuteSQLInputData,
                        GetColumns}, callback, asyncState);
        }
        
        public ColumnValueType[] EndExecuteCCMSQLStatement(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ColumnValueType[])(results[0]));
        }
        
        public void ExecuteCCMSQLStatementAsync(string ExecuteSQLInputData, ColumnType[] GetColumns) {
            this.ExecuteCCMSQLStatementAsync(ExecuteSQLInputData, GetColumns, null);
        }
        
        public void ExecuteCCMSQLStatementAsync(string ExecuteSQLInputData, ColumnType[] GetColumns, object userState) {
            if ((this.ExecuteCCMSQLStatementOperationCompleted == null)) {
                this.ExecuteCCMSQLStatementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExecuteCCMSQLStatementOperationCompleted);
            }
            this.InvokeAsync("ExecuteCCMSQLStatement", new object[] {
                        ExecuteSQLInputData,
                        GetColumns}, this.ExecuteCCMSQLStatementOperationCompleted, userState);
        }
        
        private void OnExecuteCCMSQLStatementOperationCompleted(object arg) {
            if ((this.ExecuteCCMSQLStatementCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExecuteCCMSQLStatementCompleted(this, new ExecuteCCMSQLStatementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AstHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.cisco.com/ast/soap/action/#PerfmonPort#GetServerInfo", RequestNamespace="http://schemas.cisco.com/ast/soap/", ResponseNamespace="http://schemas.cisco.com/ast/soap/")]
        [return: System.Xml.Serialization.SoapElementAttribute("ServerInfo")]
        public ServerInformation[] GetServerInfo(string[] Hosts) {
            object[] results = this.Invoke("GetServerInfo", new object[] {
                        Hosts});
            return ((ServerInformation[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetServerInfo(string[] Hosts, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetServerInfo", new object[] {
                        Hosts}, callback, asyncState);
        }
        
        public ServerInformation[] EndGetServerInfo(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ServerInformation[])(results[0]));
        }
        
        public void GetServerInfoAsync(string[] Hosts) {
            this.GetServerInfoAsync(Hosts, null);
        }
        
        public void GetServerInfoAsync(string[] Hosts, object userState) {
            if ((this.GetServerInfoOperationCompleted == null)) {
                this.GetServerInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetServerInfoOperationCompleted);
            }
            this.InvokeAsync("GetServerInfo", new object[] {
                        Hosts}, this.GetServerInfoOperationCompleted, userState);
        }
        
        private void OnGetServerInfoOperationCompleted(object arg) {
            if ((this.GetServerInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetServerInfoCompleted(this, new GetServerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("AstHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.cisco.com/ast/soap/action/#RisPort#SelectCmDeviceSIP", RequestNamespace="http://schemas.cisco.com/ast/soap/", ResponseNamespace="http://schemas.cisco.com/ast/soap/")]
        [return: System.Xml.Serialization.SoapElementAttribute("SelectCmDeviceResultSIP")]
        public SelectCmDeviceResultSIP SelectCmDeviceSIP(ref string StateInfo, CmSelectionCriteriaSIP CmSelectionCriteriaSIP) {
            object[] results = this.Invoke("SelectCmDeviceSIP", new object[] {
                        StateInfo,
                        CmSelectionCriteriaSIP});
            StateInfo = ((string)(results[1]));
            return ((SelectCmDeviceResultSIP)(results[0]));
        }
        
        public System.IAsyncResult BeginSelectCmDeviceSIP(string StateInfo, CmSelectionCriteriaSIP CmSelectionCriteriaSIP, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("SelectCmDeviceSIP", new object[] {
                        StateInfo,
                        CmSelectionCriteriaSIP}, callback, asyncState);
        }
        
        public SelectCmDeviceResultSIP EndSelectCmDeviceSIP(System.IAsyncResult asyncResult, out string StateInfo) {
            object[] results = this.EndInvoke(asyncResult);
            StateInfo = ((string)(results[1]));
            return ((SelectCmDeviceResultSIP)(results[0]));
        }
        
        public void SelectCmDeviceSIPAsync(string StateInfo, CmSelectionCriteriaSIP CmSelectionCriteriaSIP) {
            this.SelectCmDeviceSIPAsync(StateInfo, CmSelectionCriteriaSIP, null);
        }
        
        public void SelectCmDeviceSIPAsync(string StateInfo, CmSelectionCriteriaSIP CmSelectionCriteriaSIP, object userState) {
            if ((this.SelectCmDeviceSIPOperationCompleted == null)) {
                this.SelectCmDeviceSIPOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectCmDeviceSIPOperationCompleted);
            }
            this.InvokeAsync("SelectCmDeviceSIP", new object[] {
                        StateInfo,
                        CmSelectionCriteriaSIP}, this.SelectCmDeviceSIPOperationCompleted, userState);
        }
        
        private void OnSelectCmDeviceSIPOperationCompleted(object arg) {
            if ((this.SelectCmDeviceSIPCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectCmDeviceSIPCompleted(this, new SelectCmDeviceSIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    [System.SerializableAttribute()]
    public class AstHeader : System.Web.Services.Protocols.SoapHeader {
        
        private string sessionIdField;
        
        public string SessionId {
            get {
                return this.sessionIdField;
            }
            set {
                this.sessionIdField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmDevSingleLineStatus {
        
        private string directoryNumberField;
        
        private CmSingleLineStatus statusField;
        
        public string DirectoryNumber {
            get {
                return this.directoryNumberField;
            }
            set {
                this.directoryNumberField = value;
            }
        }
        
        public CmSingleLineStatus Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmDeviceSIP {
        
        private string nameField;
        
        private string ipAddressField;
        
        private string dirNumberField;
        
        private System.Nullable<DeviceClass> classField;
        
        private System.Nullable<uint> modelField;
        
        private System.Nullable<uint> productField;
        
        private System.Nullable<uint> boxProductField;
        
        private System.Nullable<CmDevHttpd> httpdField;
        
        private uint registrationAttemptsField;
        
        private bool isCtiControllableField;
        
        private string loginUserIdField;
        
        private CmDevRegStat statusField;
        
        private System.Nullable<uint> statusReasonField;
        
        private System.Nullable<uint> perfMonObjectField;
        
        private System.Nullable<uint> dChannelField;
        
        private string descriptionField;
        
        private H323Trunk h323TrunkField;
        
        private System.Nullable<uint> timeStampField;
        
        private ProtocolType protocolField;
        
        private uint numOfLinesField;
        
        private CmDevSingleLineStatus[] linesStatusField;
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string IpAddress {
            get {
                return this.ipAddressField;
            }
            set {
                this.ipAddressField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string DirNumber {
            get {
                return this.dirNumberField;
            }
            set {
                this.dirNumberField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<DeviceClass> Class {
            get {
                return this.classField;
            }
            set {
                this.classField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> BoxProduct {
            get {
                return this.boxProductField;
            }
            set {
                this.boxProductField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<CmDevHttpd> Httpd {
            get {
                return this.httpdField;
            }
            set {
                this.httpdField = value;
            }
        }
        
        public uint RegistrationAttempts {
            get {
                return this.registrationAttemptsField;
            }
            set {
                this.registrationAttemptsField = value;
            }
        }
        
        public bool IsCtiControllable {
            get {
                return this.isCtiControllableField;
            }
            set {
                this.isCtiControllableField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string LoginUserId {
            get {
                return this.loginUserIdField;
            }
            set {
                this.loginUserIdField = value;
            }
        }
        
        public CmDevRegStat Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> StatusReason {
            get {
                return this.statusReasonField;
            }
            set {
                this.statusReasonField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> PerfMonObject {
            get {
                return this.perfMonObjectField;
            }
            set {
                this.perfMonObjectField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> DChannel {
            get {
                return this.dChannelField;
            }
            set {
                this.dChannelField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public H323Trunk H323Trunk {
            get {
                return this.h323TrunkField;
            }
            set {
                this.h323TrunkField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> TimeStamp {
            get {
                return this.timeStampField;
            }
            set {
                this.timeStampField = value;
            }
        }
        
        public ProtocolType Protocol {
            get {
                return this.protocolField;
            }
            set {
                this.protocolField = value;
            }
        }
        
        public uint NumOfLines {
            get {
                return this.numOfLinesField;
            }
            set {
                this.numOfLinesField = value;
            }
        }
        
        public CmDevSingleLineStatus[] LinesStatus {
            get {
                return this.linesStatusField;
            }
            set {
                this.linesStatusField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class H323Trunk {
        
        private string configNameField;
        
        private string techPrefixField;
        
        private string zoneField;
        
        private string remoteCmServer1Field;
        
        private string remoteCmServer2Field;
        
        private string remoteCmServer3Field;
        
        private string altGkListField;
        
        private string activeGkField;
        
        private string callSignalAddrField;
        
        private string rasAddrField;
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string ConfigName {
            get {
                return this.configNameField;
            }
            set {
                this.configNameField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string TechPrefix {
            get {
                return this.techPrefixField;
            }
            set {
                this.techPrefixField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Zone {
            get {
                return this.zoneField;
            }
            set {
                this.zoneField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string RemoteCmServer1 {
            get {
                return this.remoteCmServer1Field;
            }
            set {
                this.remoteCmServer1Field = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string RemoteCmServer2 {
            get {
                return this.remoteCmServer2Field;
            }
            set {
                this.remoteCmServer2Field = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string RemoteCmServer3 {
            get {
                return this.remoteCmServer3Field;
            }
            set {
                this.remoteCmServer3Field = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string AltGkList {
            get {
                return this.altGkListField;
            }
            set {
                this.altGkListField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string ActiveGk {
            get {
                return this.activeGkField;
            }
            set {
                this.activeGkField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string CallSignalAddr {
            get {
                return this.callSignalAddrField;
            }
            set {
                this.callSignalAddrField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string RasAddr {
            get {
                return this.rasAddrField;
            }
            set {
                this.rasAddrField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmNodeSIP {
        
        private RisReturnCode returnCodeField;
        
        private string nameField;
        
        private bool noChangeField;
        
        private CmDeviceSIP[] cmDevicesField;
        
        public RisReturnCode ReturnCode {
            get {
                return this.returnCodeField;
            }
            set {
                this.returnCodeField = value;
            }
        }
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public bool NoChange {
            get {
                return this.noChangeField;
            }
            set {
                this.noChangeField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public CmDeviceSIP[] CmDevices {
            get {
                return this.cmDevicesField;
            }
            set {
                this.cmDevicesField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectCmDeviceResultSIP {
        
        private uint totalDevicesFoundField;
        
        private CmNodeSIP[] cmNodesField;
        
        public uint TotalDevicesFound {
            get {
                return this.totalDevicesFoundField;
            }
            set {
                this.totalDevicesFoundField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public CmNodeSIP[] CmNodes {
            get {
                return this.cmNodesField;
            }
            set {
                this.cmNodesField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class CmSelectionCriteriaSIP {
        
        private System.Nullable<uint> maxReturnedDevicesField;
        
        private string classField;
        
        private System.Nullable<uint> modelField;
        
        private string statusField;
        
        private string nodeNameField;
        
        private string selectByField;
        
        private SelectItem[] selectItemsField;
        
        private System.Nullable<ProtocolType> protocolField;
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> MaxReturnedDevices {
            get {
                return this.maxReturnedDevicesField;
            }
            set {
                this.maxReturnedDevicesField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Class {
            get {
                return this.classField;
            }
            set {
                this.classField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<uint> Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public string NodeName {
            get {
                return this.nodeNameField;
            }
            set {
                this.nodeNameField = value;
            }
        }
        
        public string SelectBy {
            get {
                return this.selectByField;
            }
            set {
                this.selectByField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public SelectItem[] SelectItems {
            get {
                return this.selectItemsField;
            }
            set {
                this.selectItemsField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute(IsNullable=true)]
        public System.Nullable<ProtocolType> Protocol {
            get {
                return this.protocolField;
            }
            set {
                this.protocolField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    public class SelectItem {
        
        private string itemField;
        
        public string Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ServerInformation {
        
        private string hostNameField;
        
        private string osnameField;
        
        private string osversionField;
        
        private string osarchField;
        
        private string javaruntimeversionField;
        
        private string javavmvendorField;
        
        private string callmanagerversionField;
        
        private string active_VersionsField;
        
        private string in_Active_VersionsField;
        
        public string HostName {
            get {
                return this.hostNameField;
            }
            set {
                this.hostNameField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("os-name")]
        public string osname {
            get {
                return this.osnameField;
            }
            set {
                this.osnameField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("os-version")]
        public string osversion {
            get {
                return this.osversionField;
            }
            set {
                this.osversionField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("os-arch")]
        public string osarch {
            get {
                return this.osarchField;
            }
            set {
                this.osarchField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("java-runtime-version")]
        public string javaruntimeversion {
            get {
                return this.javaruntimeversionField;
            }
            set {
                this.javaruntimeversionField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("java-vm-vendor")]
        public string javavmvendor {
            get {
                return this.javavmvendorField;
            }
            set {
                this.javavmvendorField = value;
            }
        }
        
        [System.Xml.Serialization.SoapElementAttribute("call-manager-version")]
        public string callmanagerversion {
            get {
                return this.callmanagerversionField;
            }
            set {
                this.callmanagerversionField = value;
            }
        }
        
        public string Active_Versions {
            get {
                return this.active_VersionsField;
            }
            set {
                this.active_VersionsField = value;
            }
        }
        
        public string In_Active_Versions {
            get {
                return this.in_Active_VersionsField;
            }
            set {
                this.in_Active_VersionsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Xml.Serialization.SoapTypeAttribute(Namespace="http://schemas.cisco.com/ast/soap/")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ColumnValueType {
        
        private string nameField;
        
        private string valueField;
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}
