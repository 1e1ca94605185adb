namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CosAdminService", Namespace="cos.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapInclude(typeof(Unique.SwitchAPI.AS5300.APIProxy.Type.ProvisioningDataObject))]
    public partial class CosAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback getAllDomainCosOperationCompleted;
        
        private System.Threading.SendOrPostCallback setDomainCosOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeDomainCosOperationCompleted;
        
        private System.Threading.SendOrPostCallback setCosForDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback getCosForDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeCosFromDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback setCosForUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback getCosForUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeCosFromUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        
        /// <remarks/>
        public CosAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/CosAdminService";
        }
        
        /// <remarks/>
        public event getAllDomainCosCompletedEventHandler getAllDomainCosCompleted;
        
        /// <remarks/>
        public event setDomainCosCompletedEventHandler setDomainCosCompleted;
        
        /// <remarks/>
        public event removeDomainCosCompletedEventHandler removeDomainCosCompleted;
        
        /// <remarks/>
        public event setCosForDomainCompletedEventHandler setCosForDomainCompleted;
        
        /// <remarks/>
        public event getCosForDomainCompletedEventHandler getCosForDomainCompleted;
        
        /// <remarks/>
        public event removeCosFromDomainCompletedEventHandler removeCosFromDomainCompleted;
        
        /// <remarks/>
        public event setCosForUserCompletedEventHandler setCosForUserCompleted;
        
        /// <remarks/>
        public event getCosForUserCompletedEventHandler getCosForUserCompleted;
        
        /// <remarks/>
        public event removeCosFromUserCompletedEventHandler removeCosFromUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.DomainAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllDomainCosReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] getAllDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getAllDomainCos", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetAllDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllDomainCos", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] EndgetAllDomainCos(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getAllDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.getAllDomainCosAsync(in0, null);
        }
        
        /// <remarks/>
        public void getAllDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.getAllDomainCosOperationCompleted == null)) {
                this.getAllDomainCosOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllDomainCosOperationCompleted);
            }
            this.InvokeAsync("getAllDomainCos", new object[] {
                        in0}, this.getAllDomainCosOperationCompleted, userState);
        }
        
        private void OngetAllDomainCosOperationCompleted(object arg) {
            if ((this.getAllDomainCosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllDomainCosCompleted(this, new getAllDomainCosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void setDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] in1) {
            this.Invoke("setDomainCos", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setDomainCos", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetDomainCos(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] in1) {
            this.setDomainCosAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] in1, object userState) {
            if ((this.setDomainCosOperationCompleted == null)) {
                this.setDomainCosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetDomainCosOperationCompleted);
            }
            this.InvokeAsync("setDomainCos", new object[] {
                        in0,
                        in1}, this.setDomainCosOperationCompleted, userState);
        }
        
        private void OnsetDomainCosOperationCompleted(object arg) {
            if ((this.setDomainCosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setDomainCosCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void removeDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.Invoke("removeDomainCos", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveDomainCos(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeDomainCos", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveDomainCos(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.removeDomainCosAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeDomainCosAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.removeDomainCosOperationCompleted == null)) {
                this.removeDomainCosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveDomainCosOperationCompleted);
            }
            this.InvokeAsync("removeDomainCos", new object[] {
                        in0}, this.removeDomainCosOperationCompleted, userState);
        }
        
        private void OnremoveDomainCosOperationCompleted(object arg) {
            if ((this.removeDomainCosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeDomainCosCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void setCosForDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO in1) {
            this.Invoke("setCosForDomain", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetCosForDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setCosForDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetCosForDomain(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setCosForDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO in1) {
            this.setCosForDomainAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setCosForDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO in1, object userState) {
            if ((this.setCosForDomainOperationCompleted == null)) {
                this.setCosForDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetCosForDomainOperationCompleted);
            }
            this.InvokeAsync("setCosForDomain", new object[] {
                        in0,
                        in1}, this.setCosForDomainOperationCompleted, userState);
        }
        
        private void OnsetCosForDomainOperationCompleted(object arg) {
            if ((this.setCosForDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setCosForDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getCosForDomainReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO getCosForDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getCosForDomain", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetCosForDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCosForDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO EndgetCosForDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public void getCosForDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.getCosForDomainAsync(in0, null);
        }
        
        /// <remarks/>
        public void getCosForDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.getCosForDomainOperationCompleted == null)) {
                this.getCosForDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCosForDomainOperationCompleted);
            }
            this.InvokeAsync("getCosForDomain", new object[] {
                        in0}, this.getCosForDomainOperationCompleted, userState);
        }
        
        private void OngetCosForDomainOperationCompleted(object arg) {
            if ((this.getCosForDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCosForDomainCompleted(this, new getCosForDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void removeCosFromDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.Invoke("removeCosFromDomain", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveCosFromDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeCosFromDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveCosFromDomain(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeCosFromDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.removeCosFromDomainAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeCosFromDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.removeCosFromDomainOperationCompleted == null)) {
                this.removeCosFromDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveCosFromDomainOperationCompleted);
            }
            this.InvokeAsync("removeCosFromDomain", new object[] {
                        in0}, this.removeCosFromDomainOperationCompleted, userState);
        }
        
        private void OnremoveCosFromDomainOperationCompleted(object arg) {
            if ((this.removeCosFromDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeCosFromDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void setCosForUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO in1) {
            this.Invoke("setCosForUser", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetCosForUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setCosForUser", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetCosForUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setCosForUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO in1) {
            this.setCosForUserAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setCosForUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO in1, object userState) {
            if ((this.setCosForUserOperationCompleted == null)) {
                this.setCosForUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetCosForUserOperationCompleted);
            }
            this.InvokeAsync("setCosForUser", new object[] {
                        in0,
                        in1}, this.setCosForUserOperationCompleted, userState);
        }
        
        private void OnsetCosForUserOperationCompleted(object arg) {
            if ((this.setCosForUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setCosForUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getCosForUserReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO getCosForUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getCosForUser", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetCosForUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCosForUser", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO EndgetCosForUser(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO)(results[0]));
        }
        
        /// <remarks/>
        public void getCosForUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getCosForUserAsync(in0, null);
        }
        
        /// <remarks/>
        public void getCosForUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getCosForUserOperationCompleted == null)) {
                this.getCosForUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCosForUserOperationCompleted);
            }
            this.InvokeAsync("getCosForUser", new object[] {
                        in0}, this.getCosForUserOperationCompleted, userState);
        }
        
        private void OngetCosForUserOperationCompleted(object arg) {
            if ((this.getCosForUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCosForUserCompleted(this, new getCosForUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        public void removeCosFromUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("removeCosFromUser", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveCosFromUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeCosFromUser", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveCosFromUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeCosFromUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.removeCosFromUserAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeCosFromUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.removeCosFromUserOperationCompleted == null)) {
                this.removeCosFromUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveCosFromUserOperationCompleted);
            }
            this.InvokeAsync("removeCosFromUser", new object[] {
                        in0}, this.removeCosFromUserOperationCompleted, userState);
        }
        
        private void OnremoveCosFromUserOperationCompleted(object arg) {
            if ((this.removeCosFromUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeCosFromUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="cos.ws.nortelnetworks.com", ResponseNamespace="cos.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO getWSVersion() {
            object[] results = this.Invoke("getWSVersion", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        /// <remarks/>
        public void getWSVersionAsync() {
            this.getWSVersionAsync(null);
        }
        
        /// <remarks/>
        public void getWSVersionAsync(object userState) {
            if ((this.getWSVersionOperationCompleted == null)) {
                this.getWSVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetWSVersionOperationCompleted);
            }
            this.InvokeAsync("getWSVersion", new object[0], this.getWSVersionOperationCompleted, userState);
        }
        
        private void OngetWSVersionOperationCompleted(object arg) {
            if ((this.getWSVersionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.DomainAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getAllDomainCosCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getAllDomainCosCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosDO[])(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getCosForDomainCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getCosForDomainCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((Unique.SwitchAPI.AS5300.APIProxy.Type.CosNaturalKeyDO)(this.results[0]));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class getCosForUserCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal getCosForUserCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserCosDO)(this.results[0]));
            }
        }
    }
    
    /// <summary>
    /// Implements the network credentials customization needed when connecting to a AS5300
    /// via the WSDL-generated web service proxy classes
    /// </summary>
    internal class AS5300NetworkCredential : System.Net.NetworkCredential {
        
        public AS5300NetworkCredential(Unique.SwitchAPI.Foundation.Switch.SwitchInstanceBase mySwitch) : 
                base(mySwitch.UserName, mySwitch.Password) {
        }
    }
    
    /// <summary>
    /// Base proxy class intended to be used to customize the SOAP HTTP basic authentication
    /// header required by AS5300 network elements and simulators.
    /// </summary>
    public abstract class BaseProxy : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Get web request overriden in order to include the AS5300 basic authentication header
        /// in the SOAP HTTP messages
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri) {
            // set HTTP header for authentication
            System.Net.NetworkCredential myNetworkCredential = (System.Net.NetworkCredential)this.Credentials;
            string userName = myNetworkCredential.UserName;
            string passWord = myNetworkCredential.Password;
            string credStr = userName + ":" + passWord;
            byte[] credBytes = null;
            System.IO.MemoryStream memoryStream = new System.IO.MemoryStream();
            System.IO.StreamWriter authWriter = new System.IO.StreamWriter(memoryStream);
            authWriter.Write(credStr);
            authWriter.Flush();
            credBytes = memoryStream.ToArray();
            string credStrBase64 = System.Convert.ToBase64String(credBytes);
            System.Net.WebRequest myWebRequest = base.GetWebRequest(uri);
            myWebRequest.Headers.Add("Authorization", "Basic " + credStrBase64);
            return myWebRequest;
        }
    }
}
