namespace Unique.SwitchAPI.AS5300.APIProxy.Service
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="LocaleAdminService", Namespace="locale.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(Unique.SwitchAPI.AS5300.APIProxy.Type.ProvisioningDataObject))]
    public class LocaleAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback getSystemLocalesListOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLocaleDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback setDomainLocalesOperationCompleted;
        
        private System.Threading.SendOrPostCallback setDefaultDomainLocaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback getDomainLocalesOperationCompleted;
        
        private System.Threading.SendOrPostCallback getDefaultDomainLocaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeDomainLocalesOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        
        public LocaleAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/LocaleAdminService";
        }
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getSystemLocalesListCompletedEventHandler getSystemLocalesListCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getLocaleDataCompletedEventHandler getLocaleDataCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.setDomainLocalesCompletedEventHandler setDomainLocalesCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.setDefaultDomainLocaleCompletedEventHandler setDefaultDomainLocaleCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getDomainLocalesCompletedEventHandler getDomainLocalesCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getDefaultDomainLocaleCompletedEventHandler getDefaultDomainLocaleCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.removeDomainLocalesCompletedEventHandler removeDomainLocalesCompleted;
        
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;

        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getSystemLocalesListReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO[] getSystemLocalesList() {
            object[] results = this.Invoke("getSystemLocalesList", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO[])(results[0]));
        }

        public System.IAsyncResult BegingetSystemLocalesList(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getSystemLocalesList", new object[0], callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO[] EndgetSystemLocalesList(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO[])(results[0]));
        }
        
        public void getSystemLocalesListAsync() {
            this.getSystemLocalesListAsync(null);
        }
        
        public void getSystemLocalesListAsync(object userState) {
            if ((this.getSystemLocalesListOperationCompleted == null)) {
                this.getSystemLocalesListOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetSystemLocalesListOperationCompleted);
            }
            this.InvokeAsync("getSystemLocalesList", new object[0], this.getSystemLocalesListOperationCompleted, userState);
        }
        
        private void OngetSystemLocalesListOperationCompleted(object arg) {
            if ((this.getSystemLocalesListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getSystemLocalesListCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getSystemLocalesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocaleDataReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO getLocaleData(Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in0)
        {
            object[] results = this.Invoke("getLocaleData", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetLocaleData(Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("getLocaleData", new object[] {
                        in0}, callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO EndgetLocaleData(System.IAsyncResult asyncResult)
        {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleDO)(results[0]));
        }
        
        public void getLocaleDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in0)
        {
            this.getLocaleDataAsync(in0, null);
        }
        
        public void getLocaleDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in0, object userState)
        {
            if ((this.getLocaleDataOperationCompleted == null))
            {
                this.getLocaleDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocaleDataOperationCompleted);
            }
            this.InvokeAsync("getLocaleData", new object[] {
                        in0}, this.getLocaleDataOperationCompleted, userState);
        }
        
        private void OngetLocaleDataOperationCompleted(object arg)
        {
            if ((this.getLocaleDataCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocaleDataCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getLocaleDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        public void setDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] in1)
        {
            this.Invoke("setDomainLocales", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginsetDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] in1, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("setDomainLocales", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndsetDomainLocales(System.IAsyncResult asyncResult)
        {
            this.EndInvoke(asyncResult);
        }
        
        public void setDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] in1)
        {
            this.setDomainLocalesAsync(in0, in1, null);
        }
        
        public void setDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] in1, object userState)
        {
            if ((this.setDomainLocalesOperationCompleted == null))
            {
                this.setDomainLocalesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetDomainLocalesOperationCompleted);
            }
            this.InvokeAsync("setDomainLocales", new object[] {
                        in0,
                        in1}, this.setDomainLocalesOperationCompleted, userState);
        }
        
        private void OnsetDomainLocalesOperationCompleted(object arg)
        {
            if ((this.setDomainLocalesCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setDomainLocalesCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        public void setDefaultDomainLocale(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in1)
        {
            this.Invoke("setDefaultDomainLocale", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginsetDefaultDomainLocale(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in1, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("setDefaultDomainLocale", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndsetDefaultDomainLocale(System.IAsyncResult asyncResult)
        {
            this.EndInvoke(asyncResult);
        }
        
        public void setDefaultDomainLocaleAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in1)
        {
            this.setDefaultDomainLocaleAsync(in0, in1, null);
        }
        
        public void setDefaultDomainLocaleAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO in1, object userState)
        {
            if ((this.setDefaultDomainLocaleOperationCompleted == null))
            {
                this.setDefaultDomainLocaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetDefaultDomainLocaleOperationCompleted);
            }
            this.InvokeAsync("setDefaultDomainLocale", new object[] {
                        in0,
                        in1}, this.setDefaultDomainLocaleOperationCompleted, userState);
        }
        
        private void OnsetDefaultDomainLocaleOperationCompleted(object arg)
        {
            if ((this.setDefaultDomainLocaleCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setDefaultDomainLocaleCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getDomainLocalesReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] getDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            object[] results = this.Invoke("getDomainLocales", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("getDomainLocales", new object[] {
                        in0}, callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[] EndgetDomainLocales(System.IAsyncResult asyncResult)
        {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO[])(results[0]));
        }
        
        public void getDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            this.getDomainLocalesAsync(in0, null);
        }
        
        public void getDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState)
        {
            if ((this.getDomainLocalesOperationCompleted == null))
            {
                this.getDomainLocalesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDomainLocalesOperationCompleted);
            }
            this.InvokeAsync("getDomainLocales", new object[] {
                        in0}, this.getDomainLocalesOperationCompleted, userState);
        }
        
        private void OngetDomainLocalesOperationCompleted(object arg)
        {
            if ((this.getDomainLocalesCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDomainLocalesCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getDomainLocalesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getDefaultDomainLocaleReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO getDefaultDomainLocale(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            object[] results = this.Invoke("getDefaultDomainLocale", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetDefaultDomainLocale(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("getDefaultDomainLocale", new object[] {
                        in0}, callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO EndgetDefaultDomainLocale(System.IAsyncResult asyncResult)
        {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LocaleNaturalKeyDO)(results[0]));
        }
        
        public void getDefaultDomainLocaleAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            this.getDefaultDomainLocaleAsync(in0, null);
        }
        
        public void getDefaultDomainLocaleAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState)
        {
            if ((this.getDefaultDomainLocaleOperationCompleted == null))
            {
                this.getDefaultDomainLocaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDefaultDomainLocaleOperationCompleted);
            }
            this.InvokeAsync("getDefaultDomainLocale", new object[] {
                        in0}, this.getDefaultDomainLocaleOperationCompleted, userState);
        }
        
        private void OngetDefaultDomainLocaleOperationCompleted(object arg)
        {
            if ((this.getDefaultDomainLocaleCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDefaultDomainLocaleCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getDefaultDomainLocaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        public void removeDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            this.Invoke("removeDomainLocales", new object[] {
                        in0});
        }
        
        public System.IAsyncResult BeginremoveDomainLocales(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("removeDomainLocales", new object[] {
                        in0}, callback, asyncState);
        }
        
        public void EndremoveDomainLocales(System.IAsyncResult asyncResult)
        {
            this.EndInvoke(asyncResult);
        }
        
        public void removeDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0)
        {
            this.removeDomainLocalesAsync(in0, null);
        }
        
        public void removeDomainLocalesAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState)
        {
            if ((this.removeDomainLocalesOperationCompleted == null))
            {
                this.removeDomainLocalesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveDomainLocalesOperationCompleted);
            }
            this.InvokeAsync("removeDomainLocales", new object[] {
                        in0}, this.removeDomainLocalesOperationCompleted, userState);
        }
        
        private void OnremoveDomainLocalesOperationCompleted(object arg)
        {
            if ((this.removeDomainLocalesCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeDomainLocalesCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="locale.ws.nortelnetworks.com", ResponseNamespace="locale.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO getWSVersion()
        {
            object[] results = this.Invoke("getWSVersion", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState)
        {
            return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
        }
        
        public Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult)
        {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.WSVersionDO)(results[0]));
        }
        
        public void getWSVersionAsync()
        {
            this.getWSVersionAsync(null);
        }
        
        public void getWSVersionAsync(object userState)
        {
            if ((this.getWSVersionOperationCompleted == null))
            {
                this.getWSVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetWSVersionOperationCompleted);
            }
            this.InvokeAsync("getWSVersion", new object[0], this.getWSVersionOperationCompleted, userState);
        }
        
        private void OngetWSVersionOperationCompleted(object arg)
        {
            if ((this.getWSVersionCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocaleAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
