namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using Unique.SwitchAPI.AS5300.APIProxy.Type;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ServiceSetAdminService", Namespace="serviceset.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ProvisioningDataObject))]
    public class ServiceSetAdminIFService : BaseProxy
    {
        private System.Threading.SendOrPostCallback addServiceSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback modifyServiceSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback getServiceSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllServiceSetsInDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllDefaultServiceSetsOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeServiceSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback copyServiceSetToDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback copyServiceSetOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        
        public ServiceSetAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/ServiceSetAdminService";
        }
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.addServiceSetCompletedEventHandler addServiceSetCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.modifyServiceSetCompletedEventHandler modifyServiceSetCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getServiceSetCompletedEventHandler getServiceSetCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getAllServiceSetsInDomainCompletedEventHandler getAllServiceSetsInDomainCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getAllDefaultServiceSetsCompletedEventHandler getAllDefaultServiceSetsCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.removeServiceSetCompletedEventHandler removeServiceSetCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.copyServiceSetToDomainCompletedEventHandler copyServiceSetToDomainCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.copyServiceSetCompletedEventHandler copyServiceSetCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public void addServiceSet(DomainNaturalKeyDO in0, ServiceSetDO in1) {
            this.Invoke("addServiceSet", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginaddServiceSet(DomainNaturalKeyDO in0, ServiceSetDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addServiceSet", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndaddServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void addServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetDO in1) {
            this.addServiceSetAsync(in0, in1, null);
        }
        
        public void addServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetDO in1, object userState) {
            if ((this.addServiceSetOperationCompleted == null)) {
                this.addServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddServiceSetOperationCompleted);
            }
            this.InvokeAsync("addServiceSet", new object[] {
                        in0,
                        in1}, this.addServiceSetOperationCompleted, userState);
        }
        
        private void OnaddServiceSetOperationCompleted(object arg) {
            if ((this.addServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public void modifyServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, ServiceSetDO in2) {
            this.Invoke("modifyServiceSet", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        public System.IAsyncResult BeginmodifyServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, ServiceSetDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyServiceSet", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        public void EndmodifyServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void modifyServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, ServiceSetDO in2) {
            this.modifyServiceSetAsync(in0, in1, in2, null);
        }
        
        public void modifyServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, ServiceSetDO in2, object userState) {
            if ((this.modifyServiceSetOperationCompleted == null)) {
                this.modifyServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyServiceSetOperationCompleted);
            }
            this.InvokeAsync("modifyServiceSet", new object[] {
                        in0,
                        in1,
                        in2}, this.modifyServiceSetOperationCompleted, userState);
        }
        
        private void OnmodifyServiceSetOperationCompleted(object arg) {
            if ((this.modifyServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [return: System.Xml.Serialization.SoapElementAttribute("getServiceSetReturn")]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public ServiceSetDO getServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1) {
            object[] results = this.Invoke("getServiceSet", new object[] {
                        in0,
                        in1});
            return ((ServiceSetDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getServiceSet", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public ServiceSetDO EndgetServiceSet(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ServiceSetDO)(results[0]));
        }
        
        public void getServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1) {
            this.getServiceSetAsync(in0, in1, null);
        }
        
        public void getServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, object userState) {
            if ((this.getServiceSetOperationCompleted == null)) {
                this.getServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetServiceSetOperationCompleted);
            }
            this.InvokeAsync("getServiceSet", new object[] {
                        in0,
                        in1}, this.getServiceSetOperationCompleted, userState);
        }
        
        private void OngetServiceSetOperationCompleted(object arg) {
            if ((this.getServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getServiceSetCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getServiceSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [return: System.Xml.Serialization.SoapElementAttribute("getAllServiceSetsInDomainReturn")]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public ServiceSetDO[] getAllServiceSetsInDomain(DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getAllServiceSetsInDomain", new object[] {
                        in0});
            return ((ServiceSetDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetAllServiceSetsInDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllServiceSetsInDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        public ServiceSetDO[] EndgetAllServiceSetsInDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ServiceSetDO[])(results[0]));
        }
        
        public void getAllServiceSetsInDomainAsync(DomainNaturalKeyDO in0) {
            this.getAllServiceSetsInDomainAsync(in0, null);
        }
        
        public void getAllServiceSetsInDomainAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.getAllServiceSetsInDomainOperationCompleted == null)) {
                this.getAllServiceSetsInDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllServiceSetsInDomainOperationCompleted);
            }
            this.InvokeAsync("getAllServiceSetsInDomain", new object[] {
                        in0}, this.getAllServiceSetsInDomainOperationCompleted, userState);
        }
        
        private void OngetAllServiceSetsInDomainOperationCompleted(object arg) {
            if ((this.getAllServiceSetsInDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllServiceSetsInDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getAllServiceSetsInDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [return: System.Xml.Serialization.SoapElementAttribute("getAllDefaultServiceSetsReturn")]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public ServiceSetDO[] getAllDefaultServiceSets() {
            object[] results = this.Invoke("getAllDefaultServiceSets", new object[0]);
            return ((ServiceSetDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetAllDefaultServiceSets(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllDefaultServiceSets", new object[0], callback, asyncState);
        }
        
        public ServiceSetDO[] EndgetAllDefaultServiceSets(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ServiceSetDO[])(results[0]));
        }
        
        public void getAllDefaultServiceSetsAsync() {
            this.getAllDefaultServiceSetsAsync(null);
        }
        
        public void getAllDefaultServiceSetsAsync(object userState) {
            if ((this.getAllDefaultServiceSetsOperationCompleted == null)) {
                this.getAllDefaultServiceSetsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllDefaultServiceSetsOperationCompleted);
            }
            this.InvokeAsync("getAllDefaultServiceSets", new object[0], this.getAllDefaultServiceSetsOperationCompleted, userState);
        }
        
        private void OngetAllDefaultServiceSetsOperationCompleted(object arg) {
            if ((this.getAllDefaultServiceSetsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllDefaultServiceSetsCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getAllDefaultServiceSetsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public void removeServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1) {
            this.Invoke("removeServiceSet", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginremoveServiceSet(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeServiceSet", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndremoveServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void removeServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1) {
            this.removeServiceSetAsync(in0, in1, null);
        }
        
        public void removeServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetNaturalKeyDO in1, object userState) {
            if ((this.removeServiceSetOperationCompleted == null)) {
                this.removeServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveServiceSetOperationCompleted);
            }
            this.InvokeAsync("removeServiceSet", new object[] {
                        in0,
                        in1}, this.removeServiceSetOperationCompleted, userState);
        }
        
        private void OnremoveServiceSetOperationCompleted(object arg) {
            if ((this.removeServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public void copyServiceSetToDomain(DomainNaturalKeyDO in0, DomainNaturalKeyDO in1, ServiceSetNaturalKeyDO[] in2) {
            this.Invoke("copyServiceSetToDomain", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        public System.IAsyncResult BegincopyServiceSetToDomain(DomainNaturalKeyDO in0, DomainNaturalKeyDO in1, ServiceSetNaturalKeyDO[] in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("copyServiceSetToDomain", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        public void EndcopyServiceSetToDomain(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void copyServiceSetToDomainAsync(DomainNaturalKeyDO in0, DomainNaturalKeyDO in1, ServiceSetNaturalKeyDO[] in2) {
            this.copyServiceSetToDomainAsync(in0, in1, in2, null);
        }
        
        public void copyServiceSetToDomainAsync(DomainNaturalKeyDO in0, DomainNaturalKeyDO in1, ServiceSetNaturalKeyDO[] in2, object userState) {
            if ((this.copyServiceSetToDomainOperationCompleted == null)) {
                this.copyServiceSetToDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OncopyServiceSetToDomainOperationCompleted);
            }
            this.InvokeAsync("copyServiceSetToDomain", new object[] {
                        in0,
                        in1,
                        in2}, this.copyServiceSetToDomainOperationCompleted, userState);
        }
        
        private void OncopyServiceSetToDomainOperationCompleted(object arg) {
            if ((this.copyServiceSetToDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.copyServiceSetToDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public void copyServiceSet(DomainNaturalKeyDO in0, ServiceSetDO in1) {
            this.Invoke("copyServiceSet", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BegincopyServiceSet(DomainNaturalKeyDO in0, ServiceSetDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("copyServiceSet", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndcopyServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void copyServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetDO in1) {
            this.copyServiceSetAsync(in0, in1, null);
        }
        
        public void copyServiceSetAsync(DomainNaturalKeyDO in0, ServiceSetDO in1, object userState) {
            if ((this.copyServiceSetOperationCompleted == null)) {
                this.copyServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OncopyServiceSetOperationCompleted);
            }
            this.InvokeAsync("copyServiceSet", new object[] {
                        in0,
                        in1}, this.copyServiceSetOperationCompleted, userState);
        }
        
        private void OncopyServiceSetOperationCompleted(object arg) {
            if ((this.copyServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.copyServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="serviceset.ws.nortelnetworks.com", ResponseNamespace="serviceset.ws.nortelnetworks.com")]
        public WSVersionDO getWSVersion() {
            object[] results = this.Invoke("getWSVersion", new object[0]);
            return ((WSVersionDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
        }
        
        public WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((WSVersionDO)(results[0]));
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
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.ServiceSetAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
