namespace Unique.SwitchAPI.AS5300.APIProxy.Service
{
    using Unique.SwitchAPI.AS5300.APIProxy.Event.UserSearchAdminIFService;
    using Unique.SwitchAPI.AS5300.APIProxy.Type;
    using System.Xml.Serialization;
    using System.Web.Services;
    using System.Diagnostics;
    using System;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Web.Services.WebServiceBindingAttribute(Name="UserSearchAdminService", Namespace="user.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ProvisioningDataObject))]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class UserSearchAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback getUsersByDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByAliasOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByUsernameOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUserByDirectoryNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByFirstNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByLastNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByFullNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByPhoneNumberOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByConvergedAliasOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByLoginNameOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllUserRoutingInfoAsBatchOperationCompleted;
        
        private System.Threading.SendOrPostCallback getUsersByCommunicationAddressOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        
        /// <remarks/>
        public UserSearchAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/UserSearchAdminService";
        }
        
        /// <remarks/>
        public event getUsersByDomainCompletedEventHandler getUsersByDomainCompleted;
        
        /// <remarks/>
        public event getUsersByStatusCompletedEventHandler getUsersByStatusCompleted;
        
        /// <remarks/>
        public event getUsersByAliasCompletedEventHandler getUsersByAliasCompleted;
        
        /// <remarks/>
        public event getUsersByUsernameCompletedEventHandler getUsersByUsernameCompleted;
        
        /// <remarks/>
        public event getUserByDirectoryNumberCompletedEventHandler getUserByDirectoryNumberCompleted;
        
        /// <remarks/>
        public event getUsersByFirstNameCompletedEventHandler getUsersByFirstNameCompleted;
        
        /// <remarks/>
        public event getUsersByLastNameCompletedEventHandler getUsersByLastNameCompleted;
        
        /// <remarks/>
        public event getUsersByFullNameCompletedEventHandler getUsersByFullNameCompleted;
        
        /// <remarks/>
        public event getUsersByPhoneNumberCompletedEventHandler getUsersByPhoneNumberCompleted;
        
        /// <remarks/>
        public event getUsersByConvergedAliasCompletedEventHandler getUsersByConvergedAliasCompleted;
        
        /// <remarks/>
        public event getUsersByLoginNameCompletedEventHandler getUsersByLoginNameCompleted;
        
        /// <remarks/>
        public event getAllUserRoutingInfoAsBatchCompletedEventHandler getAllUserRoutingInfoAsBatchCompleted;
        
        /// <remarks/>
        public event getUsersByCommunicationAddressCompletedEventHandler getUsersByCommunicationAddressCompleted;
        
        /// <remarks/>
        public event getWSVersionCompletedEventHandler getWSVersionCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByDomainReturn")]
        public UserDO[] getUsersByDomain(DomainNaturalKeyDO in0, StartStopDO in1) {
            object[] results = this.Invoke("getUsersByDomain", new object[] {
                        in0,
                        in1});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByDomain(DomainNaturalKeyDO in0, StartStopDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByDomainAsync(DomainNaturalKeyDO in0, StartStopDO in1) {
            this.getUsersByDomainAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void getUsersByDomainAsync(DomainNaturalKeyDO in0, StartStopDO in1, object userState) {
            if ((this.getUsersByDomainOperationCompleted == null)) {
                this.getUsersByDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByDomainOperationCompleted);
            }
            this.InvokeAsync("getUsersByDomain", new object[] {
                        in0,
                        in1}, this.getUsersByDomainOperationCompleted, userState);
        }
        
        private void OngetUsersByDomainOperationCompleted(object arg) {
            if ((this.getUsersByDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByDomainCompleted(this, new getUsersByDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByStatusReturn")]
        public UserDO[] getUsersByStatus(DomainNaturalKeyDO in0, StatusNaturalKeyDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByStatus", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByStatus(DomainNaturalKeyDO in0, StatusNaturalKeyDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByStatus", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByStatus(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByStatusAsync(DomainNaturalKeyDO in0, StatusNaturalKeyDO in1, StartStopDO in2) {
            this.getUsersByStatusAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByStatusAsync(DomainNaturalKeyDO in0, StatusNaturalKeyDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByStatusOperationCompleted == null)) {
                this.getUsersByStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByStatusOperationCompleted);
            }
            this.InvokeAsync("getUsersByStatus", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByStatusOperationCompleted, userState);
        }
        
        private void OngetUsersByStatusOperationCompleted(object arg) {
            if ((this.getUsersByStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByStatusCompleted(this, new getUsersByStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByAliasReturn")]
        public UserDO[] getUsersByAlias(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByAlias", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByAlias(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByAlias", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByAlias(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByAliasAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByAliasAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByAliasAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByAliasOperationCompleted == null)) {
                this.getUsersByAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByAliasOperationCompleted);
            }
            this.InvokeAsync("getUsersByAlias", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByAliasOperationCompleted, userState);
        }
        
        private void OngetUsersByAliasOperationCompleted(object arg) {
            if ((this.getUsersByAliasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByAliasCompleted(this, new getUsersByAliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByUsernameReturn")]
        public UserDO[] getUsersByUsername(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByUsername", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByUsername(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByUsername", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByUsername(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByUsernameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByUsernameAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByUsernameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByUsernameOperationCompleted == null)) {
                this.getUsersByUsernameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByUsernameOperationCompleted);
            }
            this.InvokeAsync("getUsersByUsername", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByUsernameOperationCompleted, userState);
        }
        
        private void OngetUsersByUsernameOperationCompleted(object arg) {
            if ((this.getUsersByUsernameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByUsernameCompleted(this, new getUsersByUsernameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserByDirectoryNumberReturn")]
        public UserDO getUserByDirectoryNumber(UserDNDO in0) {
            object[] results = this.Invoke("getUserByDirectoryNumber", new object[] {
                        in0});
            return ((UserDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserByDirectoryNumber(UserDNDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserByDirectoryNumber", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO EndgetUserByDirectoryNumber(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserByDirectoryNumberAsync(UserDNDO in0) {
            this.getUserByDirectoryNumberAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserByDirectoryNumberAsync(UserDNDO in0, object userState) {
            if ((this.getUserByDirectoryNumberOperationCompleted == null)) {
                this.getUserByDirectoryNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserByDirectoryNumberOperationCompleted);
            }
            this.InvokeAsync("getUserByDirectoryNumber", new object[] {
                        in0}, this.getUserByDirectoryNumberOperationCompleted, userState);
        }
        
        private void OngetUserByDirectoryNumberOperationCompleted(object arg) {
            if ((this.getUserByDirectoryNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserByDirectoryNumberCompleted(this, new getUserByDirectoryNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByFirstNameReturn")]
        public UserDO[] getUsersByFirstName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByFirstName", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByFirstName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByFirstName", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByFirstName(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByFirstNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByFirstNameAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByFirstNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByFirstNameOperationCompleted == null)) {
                this.getUsersByFirstNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByFirstNameOperationCompleted);
            }
            this.InvokeAsync("getUsersByFirstName", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByFirstNameOperationCompleted, userState);
        }
        
        private void OngetUsersByFirstNameOperationCompleted(object arg) {
            if ((this.getUsersByFirstNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByFirstNameCompleted(this, new getUsersByFirstNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByLastNameReturn")]
        public UserDO[] getUsersByLastName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByLastName", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByLastName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByLastName", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByLastName(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByLastNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByLastNameAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByLastNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByLastNameOperationCompleted == null)) {
                this.getUsersByLastNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByLastNameOperationCompleted);
            }
            this.InvokeAsync("getUsersByLastName", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByLastNameOperationCompleted, userState);
        }
        
        private void OngetUsersByLastNameOperationCompleted(object arg) {
            if ((this.getUsersByLastNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByLastNameCompleted(this, new getUsersByLastNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByFullNameReturn")]
        public UserDO[] getUsersByFullName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByFullName", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByFullName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByFullName", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByFullName(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByFullNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByFullNameAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByFullNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByFullNameOperationCompleted == null)) {
                this.getUsersByFullNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByFullNameOperationCompleted);
            }
            this.InvokeAsync("getUsersByFullName", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByFullNameOperationCompleted, userState);
        }
        
        private void OngetUsersByFullNameOperationCompleted(object arg) {
            if ((this.getUsersByFullNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByFullNameCompleted(this, new getUsersByFullNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByPhoneNumberReturn")]
        public UserDO[] getUsersByPhoneNumber(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByPhoneNumber", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByPhoneNumber(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByPhoneNumber", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByPhoneNumber(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByPhoneNumberAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByPhoneNumberAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByPhoneNumberAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByPhoneNumberOperationCompleted == null)) {
                this.getUsersByPhoneNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByPhoneNumberOperationCompleted);
            }
            this.InvokeAsync("getUsersByPhoneNumber", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByPhoneNumberOperationCompleted, userState);
        }
        
        private void OngetUsersByPhoneNumberOperationCompleted(object arg) {
            if ((this.getUsersByPhoneNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByPhoneNumberCompleted(this, new getUsersByPhoneNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByConvergedAliasReturn")]
        public UserDO[] getUsersByConvergedAlias(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            object[] results = this.Invoke("getUsersByConvergedAlias", new object[] {
                        in0,
                        in1,
                        in2});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByConvergedAlias(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByConvergedAlias", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByConvergedAlias(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByConvergedAliasAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2) {
            this.getUsersByConvergedAliasAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void getUsersByConvergedAliasAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, StartStopDO in2, object userState) {
            if ((this.getUsersByConvergedAliasOperationCompleted == null)) {
                this.getUsersByConvergedAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByConvergedAliasOperationCompleted);
            }
            this.InvokeAsync("getUsersByConvergedAlias", new object[] {
                        in0,
                        in1,
                        in2}, this.getUsersByConvergedAliasOperationCompleted, userState);
        }
        
        private void OngetUsersByConvergedAliasOperationCompleted(object arg) {
            if ((this.getUsersByConvergedAliasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByConvergedAliasCompleted(this, new getUsersByConvergedAliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByLoginNameReturn")]
        public UserDO[] getUsersByLoginName(DomainNaturalKeyDO in0, SearchCriteriaDO in1) {
            object[] results = this.Invoke("getUsersByLoginName", new object[] {
                        in0,
                        in1});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByLoginName(DomainNaturalKeyDO in0, SearchCriteriaDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByLoginName", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByLoginName(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByLoginNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1) {
            this.getUsersByLoginNameAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void getUsersByLoginNameAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, object userState) {
            if ((this.getUsersByLoginNameOperationCompleted == null)) {
                this.getUsersByLoginNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByLoginNameOperationCompleted);
            }
            this.InvokeAsync("getUsersByLoginName", new object[] {
                        in0,
                        in1}, this.getUsersByLoginNameOperationCompleted, userState);
        }
        
        private void OngetUsersByLoginNameOperationCompleted(object arg) {
            if ((this.getUsersByLoginNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByLoginNameCompleted(this, new getUsersByLoginNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllUserRoutingInfoAsBatchReturn")]
        public UserRoutingInfoDO[] getAllUserRoutingInfoAsBatch(DomainNaturalKeyDO in0, StartStopDO in1) {
            object[] results = this.Invoke("getAllUserRoutingInfoAsBatch", new object[] {
                        in0,
                        in1});
            return ((UserRoutingInfoDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetAllUserRoutingInfoAsBatch(DomainNaturalKeyDO in0, StartStopDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllUserRoutingInfoAsBatch", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserRoutingInfoDO[] EndgetAllUserRoutingInfoAsBatch(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserRoutingInfoDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getAllUserRoutingInfoAsBatchAsync(DomainNaturalKeyDO in0, StartStopDO in1) {
            this.getAllUserRoutingInfoAsBatchAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void getAllUserRoutingInfoAsBatchAsync(DomainNaturalKeyDO in0, StartStopDO in1, object userState) {
            if ((this.getAllUserRoutingInfoAsBatchOperationCompleted == null)) {
                this.getAllUserRoutingInfoAsBatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllUserRoutingInfoAsBatchOperationCompleted);
            }
            this.InvokeAsync("getAllUserRoutingInfoAsBatch", new object[] {
                        in0,
                        in1}, this.getAllUserRoutingInfoAsBatchOperationCompleted, userState);
        }
        
        private void OngetAllUserRoutingInfoAsBatchOperationCompleted(object arg) {
            if ((this.getAllUserRoutingInfoAsBatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllUserRoutingInfoAsBatchCompleted(this, new getAllUserRoutingInfoAsBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUsersByCommunicationAddressReturn")]
        public UserDO[] getUsersByCommunicationAddress(DomainNaturalKeyDO in0, SearchCriteriaDO in1) {
            object[] results = this.Invoke("getUsersByCommunicationAddress", new object[] {
                        in0,
                        in1});
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUsersByCommunicationAddress(DomainNaturalKeyDO in0, SearchCriteriaDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUsersByCommunicationAddress", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public UserDO[] EndgetUsersByCommunicationAddress(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((UserDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUsersByCommunicationAddressAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1) {
            this.getUsersByCommunicationAddressAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void getUsersByCommunicationAddressAsync(DomainNaturalKeyDO in0, SearchCriteriaDO in1, object userState) {
            if ((this.getUsersByCommunicationAddressOperationCompleted == null)) {
                this.getUsersByCommunicationAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUsersByCommunicationAddressOperationCompleted);
            }
            this.InvokeAsync("getUsersByCommunicationAddress", new object[] {
                        in0,
                        in1}, this.getUsersByCommunicationAddressOperationCompleted, userState);
        }
        
        private void OngetUsersByCommunicationAddressOperationCompleted(object arg) {
            if ((this.getUsersByCommunicationAddressCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUsersByCommunicationAddressCompleted(this, new getUsersByCommunicationAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
        public WSVersionDO getWSVersion() {
            object[] results = this.Invoke("getWSVersion", new object[0]);
            return ((WSVersionDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((WSVersionDO)(results[0]));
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
                this.getWSVersionCompleted(this, new getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
