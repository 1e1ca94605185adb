namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;


    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="StatusReasonAdminService", Namespace="statusreason.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(Unique.SwitchAPI.AS5300.APIProxy.Type.ProvisioningDataObject))]
    public class StatusReasonAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback addStatusReasonOperationCompleted;
        
        private System.Threading.SendOrPostCallback getStatusReasonsByDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllStatusNamesOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeStatusReasonOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeAllStatusReasonsOperationCompleted;
        
        private System.Threading.SendOrPostCallback modifyStatusReasonOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        
        public StatusReasonAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/StatusReasonAdminService";
        }
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.addStatusReasonCompletedEventHandler addStatusReasonCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getStatusReasonsByDomainCompletedEventHandler getStatusReasonsByDomainCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getAllStatusNamesCompletedEventHandler getAllStatusNamesCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.removeStatusReasonCompletedEventHandler removeStatusReasonCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.removeAllStatusReasonsCompletedEventHandler removeAllStatusReasonsCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.modifyStatusReasonCompletedEventHandler modifyStatusReasonCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        public void addStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in2) {
            this.Invoke("addStatusReason", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        public System.IAsyncResult BeginaddStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addStatusReason", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        public void EndaddStatusReason(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void addStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in2) {
            this.addStatusReasonAsync(in0, in1, in2, null);
        }
        
        public void addStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in2, object userState) {
            if ((this.addStatusReasonOperationCompleted == null)) {
                this.addStatusReasonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddStatusReasonOperationCompleted);
            }
            this.InvokeAsync("addStatusReason", new object[] {
                        in0,
                        in1,
                        in2}, this.addStatusReasonOperationCompleted, userState);
        }
        
        private void OnaddStatusReasonOperationCompleted(object arg) {
            if ((this.addStatusReasonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addStatusReasonCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getStatusReasonsByDomainReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO[] getStatusReasonsByDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1) {
            object[] results = this.Invoke("getStatusReasonsByDomain", new object[] {
                        in0,
                        in1});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetStatusReasonsByDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getStatusReasonsByDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO[] EndgetStatusReasonsByDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO[])(results[0]));
        }
        
        public void getStatusReasonsByDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1) {
            this.getStatusReasonsByDomainAsync(in0, in1, null);
        }
        
        public void getStatusReasonsByDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, object userState) {
            if ((this.getStatusReasonsByDomainOperationCompleted == null)) {
                this.getStatusReasonsByDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetStatusReasonsByDomainOperationCompleted);
            }
            this.InvokeAsync("getStatusReasonsByDomain", new object[] {
                        in0,
                        in1}, this.getStatusReasonsByDomainOperationCompleted, userState);
        }
        
        private void OngetStatusReasonsByDomainOperationCompleted(object arg) {
            if ((this.getStatusReasonsByDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getStatusReasonsByDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getStatusReasonsByDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllStatusNamesReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO[] getAllStatusNames() {
            object[] results = this.Invoke("getAllStatusNames", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetAllStatusNames(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllStatusNames", new object[0], callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO[] EndgetAllStatusNames(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO[])(results[0]));
        }
        
        public void getAllStatusNamesAsync() {
            this.getAllStatusNamesAsync(null);
        }
        
        public void getAllStatusNamesAsync(object userState) {
            if ((this.getAllStatusNamesOperationCompleted == null)) {
                this.getAllStatusNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllStatusNamesOperationCompleted);
            }
            this.InvokeAsync("getAllStatusNames", new object[0], this.getAllStatusNamesOperationCompleted, userState);
        }
        
        private void OngetAllStatusNamesOperationCompleted(object arg) {
            if ((this.getAllStatusNamesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllStatusNamesCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getAllStatusNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        public void removeStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2) {
            this.Invoke("removeStatusReason", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        public System.IAsyncResult BeginremoveStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeStatusReason", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        public void EndremoveStatusReason(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void removeStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2) {
            this.removeStatusReasonAsync(in0, in1, in2, null);
        }
        
        public void removeStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, object userState) {
            if ((this.removeStatusReasonOperationCompleted == null)) {
                this.removeStatusReasonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveStatusReasonOperationCompleted);
            }
            this.InvokeAsync("removeStatusReason", new object[] {
                        in0,
                        in1,
                        in2}, this.removeStatusReasonOperationCompleted, userState);
        }
        
        private void OnremoveStatusReasonOperationCompleted(object arg) {
            if ((this.removeStatusReasonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeStatusReasonCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        public void removeAllStatusReasons(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1) {
            this.Invoke("removeAllStatusReasons", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginremoveAllStatusReasons(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeAllStatusReasons", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndremoveAllStatusReasons(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void removeAllStatusReasonsAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1) {
            this.removeAllStatusReasonsAsync(in0, in1, null);
        }
        
        public void removeAllStatusReasonsAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, object userState) {
            if ((this.removeAllStatusReasonsOperationCompleted == null)) {
                this.removeAllStatusReasonsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveAllStatusReasonsOperationCompleted);
            }
            this.InvokeAsync("removeAllStatusReasons", new object[] {
                        in0,
                        in1}, this.removeAllStatusReasonsOperationCompleted, userState);
        }
        
        private void OnremoveAllStatusReasonsOperationCompleted(object arg) {
            if ((this.removeAllStatusReasonsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeAllStatusReasonsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        public void modifyStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in3) {
            this.Invoke("modifyStatusReason", new object[] {
                        in0,
                        in1,
                        in2,
                        in3});
        }
        
        public System.IAsyncResult BeginmodifyStatusReason(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyStatusReason", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, callback, asyncState);
        }
        
        public void EndmodifyStatusReason(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void modifyStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in3) {
            this.modifyStatusReasonAsync(in0, in1, in2, in3, null);
        }
        
        public void modifyStatusReasonAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonNKDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.StatusReasonDO in3, object userState) {
            if ((this.modifyStatusReasonOperationCompleted == null)) {
                this.modifyStatusReasonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyStatusReasonOperationCompleted);
            }
            this.InvokeAsync("modifyStatusReason", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, this.modifyStatusReasonOperationCompleted, userState);
        }
        
        private void OnmodifyStatusReasonOperationCompleted(object arg) {
            if ((this.modifyStatusReasonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyStatusReasonCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="statusreason.ws.nortelnetworks.com", ResponseNamespace="statusreason.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO getWSVersion() {
            object[] results = this.Invoke("getWSVersion", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        public void getWSVersionAsync() {
            this.getWSVersionAsync(null);
        }
        
        public void getWSVersionAsync(object userState) {
            if ((this.getWSVersionOperationCompleted == null)) {
                this.getWSVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetWSVersionOperationCompleted);
            }
            this.InvokeAsync("getWSVersion", new object[0], this.getWSVersionOperationCompleted, userState);
        }
        
        private void OngetWSVersionOperationCompleted(object arg) {
            if ((this.getWSVersionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.StatusReasonAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
