namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="UserAdminService", Namespace="user.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(Unique.SwitchAPI.AS5300.APIProxy.Type.ProvisioningDataObject))]
    public class UserAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback addSingleUserOperationCompleted;
        private System.Threading.SendOrPostCallback addMultipleUsersOperationCompleted;
        private System.Threading.SendOrPostCallback modifyUserOperationCompleted;
        private System.Threading.SendOrPostCallback getUserOperationCompleted;
        private System.Threading.SendOrPostCallback removeUserOperationCompleted;
        private System.Threading.SendOrPostCallback changeUserPasswordOperationCompleted;
        private System.Threading.SendOrPostCallback sendUnRegisterOperationCompleted;
        private System.Threading.SendOrPostCallback getUserCountInSubDomainOperationCompleted;
        private System.Threading.SendOrPostCallback getUserCountInDomainOperationCompleted;
        private System.Threading.SendOrPostCallback getAllUserTypesOperationCompleted;
        private System.Threading.SendOrPostCallback getUserTypeOperationCompleted;
        private System.Threading.SendOrPostCallback clearUserlockoutOperationCompleted;
        private System.Threading.SendOrPostCallback getUserAliasOperationCompleted;
        private System.Threading.SendOrPostCallback setUserAliasOperationCompleted;
        private System.Threading.SendOrPostCallback addSingleUserWithServiceSetOperationCompleted;
        private System.Threading.SendOrPostCallback addSingleUserWithTemplateOperationCompleted;
        private System.Threading.SendOrPostCallback addMultipleUsersWithServiceSetOperationCompleted;
        private System.Threading.SendOrPostCallback getCommProfilesByLoginNameOperationCompleted;
        private System.Threading.SendOrPostCallback getUserNameByLoginNameAndCommProfileOperationCompleted;
        private System.Threading.SendOrPostCallback modifyUserPasswordPolicyExtensionOperationCompleted;
        private System.Threading.SendOrPostCallback removeUserPasswordPolicyExtensionOperationCompleted;
        private System.Threading.SendOrPostCallback getUserPasswordPolicyExtensionDOOperationCompleted;
        private System.Threading.SendOrPostCallback getUserSubDomainOperationCompleted;
        private System.Threading.SendOrPostCallback removeUserAliasOperationCompleted;
        private System.Threading.SendOrPostCallback setUserDirectoryNumberOperationCompleted;
        private System.Threading.SendOrPostCallback getUserDirectoryNumberOperationCompleted;
        private System.Threading.SendOrPostCallback removeUserDirectoryNumberOperationCompleted;
        private System.Threading.SendOrPostCallback moveSingleUserOperationCompleted;
        private System.Threading.SendOrPostCallback getUserLastLoginDataOperationCompleted;
        private System.Threading.SendOrPostCallback getSmgrCommAddressOperationCompleted;
        private System.Threading.SendOrPostCallback setSmgrCommAddressOperationCompleted;
        private System.Threading.SendOrPostCallback removeSmgrCommAddressOperationCompleted;
        private System.Threading.SendOrPostCallback getUserPasswordHistoryDataOperationCompleted;
        private System.Threading.SendOrPostCallback setUserPasswordHistoryDataOperationCompleted;
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;
        /// <remarks/>
        public UserAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/UserAdminService";
        }
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.addSingleUserCompletedEventHandler addSingleUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.addMultipleUsersCompletedEventHandler addMultipleUsersCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.modifyUserCompletedEventHandler modifyUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCompletedEventHandler getUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.removeUserCompletedEventHandler removeUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.changeUserPasswordCompletedEventHandler changeUserPasswordCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.sendUnRegisterCompletedEventHandler sendUnRegisterCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCountInSubDomainCompletedEventHandler getUserCountInSubDomainCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCountInDomainCompletedEventHandler getUserCountInDomainCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getAllUserTypesCompletedEventHandler getAllUserTypesCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserTypeCompletedEventHandler getUserTypeCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.clearUserlockoutCompletedEventHandler clearUserlockoutCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserAliasCompletedEventHandler getUserAliasCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.setUserAliasCompletedEventHandler setUserAliasCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.addSingleUserWithServiceSetCompletedEventHandler addSingleUserWithServiceSetCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.addSingleUserWithTemplateCompletedEventHandler addSingleUserWithTemplateCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.addMultipleUsersWithServiceSetCompletedEventHandler addMultipleUsersWithServiceSetCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getCommProfilesByLoginNameCompletedEventHandler getCommProfilesByLoginNameCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserNameByLoginNameAndCommProfileCompletedEventHandler getUserNameByLoginNameAndCommProfileCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.modifyUserPasswordPolicyExtensionCompletedEventHandler modifyUserPasswordPolicyExtensionCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.removeUserPasswordPolicyExtensionCompletedEventHandler removeUserPasswordPolicyExtensionCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserPasswordPolicyExtensionDOCompletedEventHandler getUserPasswordPolicyExtensionDOCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserSubDomainCompletedEventHandler getUserSubDomainCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.removeUserAliasCompletedEventHandler removeUserAliasCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.setUserDirectoryNumberCompletedEventHandler setUserDirectoryNumberCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserDirectoryNumberCompletedEventHandler getUserDirectoryNumberCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.removeUserDirectoryNumberCompletedEventHandler removeUserDirectoryNumberCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.moveSingleUserCompletedEventHandler moveSingleUserCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserLastLoginDataCompletedEventHandler getUserLastLoginDataCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getSmgrCommAddressCompletedEventHandler getSmgrCommAddressCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.setSmgrCommAddressCompletedEventHandler setSmgrCommAddressCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.removeSmgrCommAddressCompletedEventHandler removeSmgrCommAddressCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserPasswordHistoryDataCompletedEventHandler getUserPasswordHistoryDataCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.setUserPasswordHistoryDataCompletedEventHandler setUserPasswordHistoryDataCompleted;
        
        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void addSingleUser(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2) {
            this.Invoke("addSingleUser", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginaddSingleUser(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addSingleUser", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndaddSingleUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void addSingleUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2) {
            this.addSingleUserAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void addSingleUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, object userState) {
            if ((this.addSingleUserOperationCompleted == null)) {
                this.addSingleUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddSingleUserOperationCompleted);
            }
            this.InvokeAsync("addSingleUser", new object[] {
                        in0,
                        in1,
                        in2}, this.addSingleUserOperationCompleted, userState);
        }
        
        private void OnaddSingleUserOperationCompleted(object arg) {
            if ((this.addSingleUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addSingleUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void addMultipleUsers(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in2) {
            this.Invoke("addMultipleUsers", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginaddMultipleUsers(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addMultipleUsers", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndaddMultipleUsers(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void addMultipleUsersAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in2) {
            this.addMultipleUsersAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void addMultipleUsersAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in2, object userState) {
            if ((this.addMultipleUsersOperationCompleted == null)) {
                this.addMultipleUsersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddMultipleUsersOperationCompleted);
            }
            this.InvokeAsync("addMultipleUsers", new object[] {
                        in0,
                        in1,
                        in2}, this.addMultipleUsersOperationCompleted, userState);
        }
        
        private void OnaddMultipleUsersOperationCompleted(object arg) {
            if ((this.addMultipleUsersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addMultipleUsersCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void modifyUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in1) {
            this.Invoke("modifyUser", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginmodifyUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyUser", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndmodifyUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void modifyUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in1) {
            this.modifyUserAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void modifyUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in1, object userState) {
            if ((this.modifyUserOperationCompleted == null)) {
                this.modifyUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyUserOperationCompleted);
            }
            this.InvokeAsync("modifyUser", new object[] {
                        in0,
                        in1}, this.modifyUserOperationCompleted, userState);
        }
        
        private void OnmodifyUserOperationCompleted(object arg) {
            if ((this.modifyUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO getUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUser", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUser", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO EndgetUser(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserOperationCompleted == null)) {
                this.getUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserOperationCompleted);
            }
            this.InvokeAsync("getUser", new object[] {
                        in0}, this.getUserOperationCompleted, userState);
        }
        
        private void OngetUserOperationCompleted(object arg) {
            if ((this.getUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void removeUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("removeUser", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeUser", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.removeUserAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.removeUserOperationCompleted == null)) {
                this.removeUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveUserOperationCompleted);
            }
            this.InvokeAsync("removeUser", new object[] {
                        in0}, this.removeUserOperationCompleted, userState);
        }
        
        private void OnremoveUserOperationCompleted(object arg) {
            if ((this.removeUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void changeUserPassword(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1) {
            this.Invoke("changeUserPassword", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginchangeUserPassword(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("changeUserPassword", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndchangeUserPassword(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void changeUserPasswordAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1) {
            this.changeUserPasswordAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void changeUserPasswordAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, object userState) {
            if ((this.changeUserPasswordOperationCompleted == null)) {
                this.changeUserPasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnchangeUserPasswordOperationCompleted);
            }
            this.InvokeAsync("changeUserPassword", new object[] {
                        in0,
                        in1}, this.changeUserPasswordOperationCompleted, userState);
        }
        
        private void OnchangeUserPasswordOperationCompleted(object arg) {
            if ((this.changeUserPasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.changeUserPasswordCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void sendUnRegister(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("sendUnRegister", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsendUnRegister(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("sendUnRegister", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsendUnRegister(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void sendUnRegisterAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.sendUnRegisterAsync(in0, null);
        }
        
        /// <remarks/>
        public void sendUnRegisterAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.sendUnRegisterOperationCompleted == null)) {
                this.sendUnRegisterOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsendUnRegisterOperationCompleted);
            }
            this.InvokeAsync("sendUnRegister", new object[] {
                        in0}, this.sendUnRegisterOperationCompleted, userState);
        }
        
        private void OnsendUnRegisterOperationCompleted(object arg) {
            if ((this.sendUnRegisterCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.sendUnRegisterCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserCountInSubDomainReturn")]
        public int getUserCountInSubDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserCountInSubDomain", new object[] {
                        in0});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserCountInSubDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserCountInSubDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public int EndgetUserCountInSubDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void getUserCountInSubDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.getUserCountInSubDomainAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserCountInSubDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.getUserCountInSubDomainOperationCompleted == null)) {
                this.getUserCountInSubDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserCountInSubDomainOperationCompleted);
            }
            this.InvokeAsync("getUserCountInSubDomain", new object[] {
                        in0}, this.getUserCountInSubDomainOperationCompleted, userState);
        }
        
        private void OngetUserCountInSubDomainOperationCompleted(object arg) {
            if ((this.getUserCountInSubDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserCountInSubDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCountInSubDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserCountInDomainReturn")]
        public int getUserCountInDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserCountInDomain", new object[] {
                        in0});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserCountInDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserCountInDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public int EndgetUserCountInDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void getUserCountInDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0) {
            this.getUserCountInDomainAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserCountInDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, object userState) {
            if ((this.getUserCountInDomainOperationCompleted == null)) {
                this.getUserCountInDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserCountInDomainOperationCompleted);
            }
            this.InvokeAsync("getUserCountInDomain", new object[] {
                        in0}, this.getUserCountInDomainOperationCompleted, userState);
        }
        
        private void OngetUserCountInDomainOperationCompleted(object arg) {
            if ((this.getUserCountInDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserCountInDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserCountInDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllUserTypesReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO[] getAllUserTypes() {
            object[] results = this.Invoke("getAllUserTypes", new object[0]);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetAllUserTypes(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllUserTypes", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO[] EndgetAllUserTypes(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getAllUserTypesAsync() {
            this.getAllUserTypesAsync(null);
        }
        
        /// <remarks/>
        public void getAllUserTypesAsync(object userState) {
            if ((this.getAllUserTypesOperationCompleted == null)) {
                this.getAllUserTypesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllUserTypesOperationCompleted);
            }
            this.InvokeAsync("getAllUserTypes", new object[0], this.getAllUserTypesOperationCompleted, userState);
        }
        
        private void OngetAllUserTypesOperationCompleted(object arg) {
            if ((this.getAllUserTypesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllUserTypesCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getAllUserTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserTypeReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO getUserType(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserType", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserType(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserType", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO EndgetUserType(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserTypeNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserTypeAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserTypeAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserTypeAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserTypeOperationCompleted == null)) {
                this.getUserTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserTypeOperationCompleted);
            }
            this.InvokeAsync("getUserType", new object[] {
                        in0}, this.getUserTypeOperationCompleted, userState);
        }
        
        private void OngetUserTypeOperationCompleted(object arg) {
            if ((this.getUserTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserTypeCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void clearUserlockout(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("clearUserlockout", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginclearUserlockout(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("clearUserlockout", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndclearUserlockout(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void clearUserlockoutAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.clearUserlockoutAsync(in0, null);
        }
        
        /// <remarks/>
        public void clearUserlockoutAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.clearUserlockoutOperationCompleted == null)) {
                this.clearUserlockoutOperationCompleted = new System.Threading.SendOrPostCallback(this.OnclearUserlockoutOperationCompleted);
            }
            this.InvokeAsync("clearUserlockout", new object[] {
                        in0}, this.clearUserlockoutOperationCompleted, userState);
        }
        
        private void OnclearUserlockoutOperationCompleted(object arg) {
            if ((this.clearUserlockoutCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.clearUserlockoutCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserAliasReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] getUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserAlias", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserAlias", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] EndgetUserAlias(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserAliasAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserAliasOperationCompleted == null)) {
                this.getUserAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserAliasOperationCompleted);
            }
            this.InvokeAsync("getUserAlias", new object[] {
                        in0}, this.getUserAliasOperationCompleted, userState);
        }
        
        private void OngetUserAliasOperationCompleted(object arg) {
            if ((this.getUserAliasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserAliasCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserAliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void setUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] in1) {
            this.Invoke("setUserAlias", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setUserAlias", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetUserAlias(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] in1) {
            this.setUserAliasAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserAliasDO[] in1, object userState) {
            if ((this.setUserAliasOperationCompleted == null)) {
                this.setUserAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetUserAliasOperationCompleted);
            }
            this.InvokeAsync("setUserAlias", new object[] {
                        in0,
                        in1}, this.setUserAliasOperationCompleted, userState);
        }
        
        private void OnsetUserAliasOperationCompleted(object arg) {
            if ((this.setUserAliasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setUserAliasCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void addSingleUserWithServiceSet(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in3) {
            this.Invoke("addSingleUserWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginaddSingleUserWithServiceSet(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addSingleUserWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndaddSingleUserWithServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void addSingleUserWithServiceSetAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in3) {
            this.addSingleUserWithServiceSetAsync(in0, in1, in2, in3, null);
        }
        
        /// <remarks/>
        public void addSingleUserWithServiceSetAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in3, object userState) {
            if ((this.addSingleUserWithServiceSetOperationCompleted == null)) {
                this.addSingleUserWithServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddSingleUserWithServiceSetOperationCompleted);
            }
            this.InvokeAsync("addSingleUserWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, this.addSingleUserWithServiceSetOperationCompleted, userState);
        }
        
        private void OnaddSingleUserWithServiceSetOperationCompleted(object arg) {
            if ((this.addSingleUserWithServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addSingleUserWithServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void addSingleUserWithTemplate(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceTemplatesDO in3) {
            this.Invoke("addSingleUserWithTemplate", new object[] {
                        in0,
                        in1,
                        in2,
                        in3});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginaddSingleUserWithTemplate(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceTemplatesDO in3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addSingleUserWithTemplate", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndaddSingleUserWithTemplate(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void addSingleUserWithTemplateAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceTemplatesDO in3) {
            this.addSingleUserWithTemplateAsync(in0, in1, in2, in3, null);
        }
        
        /// <remarks/>
        public void addSingleUserWithTemplateAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO in2, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceTemplatesDO in3, object userState) {
            if ((this.addSingleUserWithTemplateOperationCompleted == null)) {
                this.addSingleUserWithTemplateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddSingleUserWithTemplateOperationCompleted);
            }
            this.InvokeAsync("addSingleUserWithTemplate", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, this.addSingleUserWithTemplateOperationCompleted, userState);
        }
        
        private void OnaddSingleUserWithTemplateOperationCompleted(object arg) {
            if ((this.addSingleUserWithTemplateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addSingleUserWithTemplateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void addMultipleUsersWithServiceSet(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in3) {
            this.Invoke("addMultipleUsersWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginaddMultipleUsersWithServiceSet(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addMultipleUsersWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndaddMultipleUsersWithServiceSet(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void addMultipleUsersWithServiceSetAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in3) {
            this.addMultipleUsersWithServiceSetAsync(in0, in1, in2, in3, null);
        }
        
        /// <remarks/>
        public void addMultipleUsersWithServiceSetAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.ServiceSetNaturalKeyDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO[] in2, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDO[] in3, object userState) {
            if ((this.addMultipleUsersWithServiceSetOperationCompleted == null)) {
                this.addMultipleUsersWithServiceSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddMultipleUsersWithServiceSetOperationCompleted);
            }
            this.InvokeAsync("addMultipleUsersWithServiceSet", new object[] {
                        in0,
                        in1,
                        in2,
                        in3}, this.addMultipleUsersWithServiceSetOperationCompleted, userState);
        }
        
        private void OnaddMultipleUsersWithServiceSetOperationCompleted(object arg) {
            if ((this.addMultipleUsersWithServiceSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addMultipleUsersWithServiceSetCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getCommProfilesByLoginNameReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO[] getCommProfilesByLoginName(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0) {
            object[] results = this.Invoke("getCommProfilesByLoginName", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetCommProfilesByLoginName(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getCommProfilesByLoginName", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO[] EndgetCommProfilesByLoginName(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getCommProfilesByLoginNameAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0) {
            this.getCommProfilesByLoginNameAsync(in0, null);
        }
        
        /// <remarks/>
        public void getCommProfilesByLoginNameAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, object userState) {
            if ((this.getCommProfilesByLoginNameOperationCompleted == null)) {
                this.getCommProfilesByLoginNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetCommProfilesByLoginNameOperationCompleted);
            }
            this.InvokeAsync("getCommProfilesByLoginName", new object[] {
                        in0}, this.getCommProfilesByLoginNameOperationCompleted, userState);
        }
        
        private void OngetCommProfilesByLoginNameOperationCompleted(object arg) {
            if ((this.getCommProfilesByLoginNameCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCommProfilesByLoginNameCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getCommProfilesByLoginNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserNameByLoginNameAndCommProfileReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO getUserNameByLoginNameAndCommProfile(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO in1) {
            object[] results = this.Invoke("getUserNameByLoginNameAndCommProfile", new object[] {
                        in0,
                        in1});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserNameByLoginNameAndCommProfile(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserNameByLoginNameAndCommProfile", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO EndgetUserNameByLoginNameAndCommProfile(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserNameByLoginNameAndCommProfileAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO in1) {
            this.getUserNameByLoginNameAndCommProfileAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void getUserNameByLoginNameAndCommProfileAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.AuraLoginNameNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.AuraCommProfileNaturalKeyDO in1, object userState) {
            if ((this.getUserNameByLoginNameAndCommProfileOperationCompleted == null)) {
                this.getUserNameByLoginNameAndCommProfileOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserNameByLoginNameAndCommProfileOperationCompleted);
            }
            this.InvokeAsync("getUserNameByLoginNameAndCommProfile", new object[] {
                        in0,
                        in1}, this.getUserNameByLoginNameAndCommProfileOperationCompleted, userState);
        }
        
        private void OngetUserNameByLoginNameAndCommProfileOperationCompleted(object arg) {
            if ((this.getUserNameByLoginNameAndCommProfileCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserNameByLoginNameAndCommProfileCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserNameByLoginNameAndCommProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void modifyUserPasswordPolicyExtension(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO in1) {
            this.Invoke("modifyUserPasswordPolicyExtension", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginmodifyUserPasswordPolicyExtension(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyUserPasswordPolicyExtension", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndmodifyUserPasswordPolicyExtension(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void modifyUserPasswordPolicyExtensionAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO in1) {
            this.modifyUserPasswordPolicyExtensionAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void modifyUserPasswordPolicyExtensionAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO in1, object userState) {
            if ((this.modifyUserPasswordPolicyExtensionOperationCompleted == null)) {
                this.modifyUserPasswordPolicyExtensionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyUserPasswordPolicyExtensionOperationCompleted);
            }
            this.InvokeAsync("modifyUserPasswordPolicyExtension", new object[] {
                        in0,
                        in1}, this.modifyUserPasswordPolicyExtensionOperationCompleted, userState);
        }
        
        private void OnmodifyUserPasswordPolicyExtensionOperationCompleted(object arg) {
            if ((this.modifyUserPasswordPolicyExtensionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyUserPasswordPolicyExtensionCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void removeUserPasswordPolicyExtension(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("removeUserPasswordPolicyExtension", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveUserPasswordPolicyExtension(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeUserPasswordPolicyExtension", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveUserPasswordPolicyExtension(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeUserPasswordPolicyExtensionAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.removeUserPasswordPolicyExtensionAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeUserPasswordPolicyExtensionAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.removeUserPasswordPolicyExtensionOperationCompleted == null)) {
                this.removeUserPasswordPolicyExtensionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveUserPasswordPolicyExtensionOperationCompleted);
            }
            this.InvokeAsync("removeUserPasswordPolicyExtension", new object[] {
                        in0}, this.removeUserPasswordPolicyExtensionOperationCompleted, userState);
        }
        
        private void OnremoveUserPasswordPolicyExtensionOperationCompleted(object arg) {
            if ((this.removeUserPasswordPolicyExtensionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeUserPasswordPolicyExtensionCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserPasswordPolicyExtensionDOReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO getUserPasswordPolicyExtensionDO(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserPasswordPolicyExtensionDO", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserPasswordPolicyExtensionDO(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserPasswordPolicyExtensionDO", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO EndgetUserPasswordPolicyExtensionDO(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordPolicyExtensionDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserPasswordPolicyExtensionDOAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserPasswordPolicyExtensionDOAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserPasswordPolicyExtensionDOAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserPasswordPolicyExtensionDOOperationCompleted == null)) {
                this.getUserPasswordPolicyExtensionDOOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserPasswordPolicyExtensionDOOperationCompleted);
            }
            this.InvokeAsync("getUserPasswordPolicyExtensionDO", new object[] {
                        in0}, this.getUserPasswordPolicyExtensionDOOperationCompleted, userState);
        }
        
        private void OngetUserPasswordPolicyExtensionDOOperationCompleted(object arg) {
            if ((this.getUserPasswordPolicyExtensionDOCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserPasswordPolicyExtensionDOCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserPasswordPolicyExtensionDOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserSubDomainReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO getUserSubDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserSubDomain", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserSubDomain(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserSubDomain", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO EndgetUserSubDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserSubDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserSubDomainAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserSubDomainAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserSubDomainOperationCompleted == null)) {
                this.getUserSubDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserSubDomainOperationCompleted);
            }
            this.InvokeAsync("getUserSubDomain", new object[] {
                        in0}, this.getUserSubDomainOperationCompleted, userState);
        }
        
        private void OngetUserSubDomainOperationCompleted(object arg) {
            if ((this.getUserSubDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserSubDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserSubDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void removeUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("removeUserAlias", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveUserAlias(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeUserAlias", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveUserAlias(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.removeUserAliasAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeUserAliasAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.removeUserAliasOperationCompleted == null)) {
                this.removeUserAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveUserAliasOperationCompleted);
            }
            this.InvokeAsync("removeUserAlias", new object[] {
                        in0}, this.removeUserAliasOperationCompleted, userState);
        }
        
        private void OnremoveUserAliasOperationCompleted(object arg) {
            if ((this.removeUserAliasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeUserAliasCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void setUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] in1) {
            this.Invoke("setUserDirectoryNumber", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setUserDirectoryNumber", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetUserDirectoryNumber(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] in1) {
            this.setUserDirectoryNumberAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] in1, object userState) {
            if ((this.setUserDirectoryNumberOperationCompleted == null)) {
                this.setUserDirectoryNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetUserDirectoryNumberOperationCompleted);
            }
            this.InvokeAsync("setUserDirectoryNumber", new object[] {
                        in0,
                        in1}, this.setUserDirectoryNumberOperationCompleted, userState);
        }
        
        private void OnsetUserDirectoryNumberOperationCompleted(object arg) {
            if ((this.setUserDirectoryNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setUserDirectoryNumberCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserDirectoryNumberReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] getUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserDirectoryNumber", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserDirectoryNumber", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[] EndgetUserDirectoryNumber(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserDNDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserDirectoryNumberAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserDirectoryNumberOperationCompleted == null)) {
                this.getUserDirectoryNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserDirectoryNumberOperationCompleted);
            }
            this.InvokeAsync("getUserDirectoryNumber", new object[] {
                        in0}, this.getUserDirectoryNumberOperationCompleted, userState);
        }
        
        private void OngetUserDirectoryNumberOperationCompleted(object arg) {
            if ((this.getUserDirectoryNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserDirectoryNumberCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserDirectoryNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void removeUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.Invoke("removeUserDirectoryNumber", new object[] {
                        in0});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveUserDirectoryNumber(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeUserDirectoryNumber", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveUserDirectoryNumber(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.removeUserDirectoryNumberAsync(in0, null);
        }
        
        /// <remarks/>
        public void removeUserDirectoryNumberAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.removeUserDirectoryNumberOperationCompleted == null)) {
                this.removeUserDirectoryNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveUserDirectoryNumberOperationCompleted);
            }
            this.InvokeAsync("removeUserDirectoryNumber", new object[] {
                        in0}, this.removeUserDirectoryNumberOperationCompleted, userState);
        }
        
        private void OnremoveUserDirectoryNumberOperationCompleted(object arg) {
            if ((this.removeUserDirectoryNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeUserDirectoryNumberCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void moveSingleUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in2) {
            this.Invoke("moveSingleUser", new object[] {
                        in0,
                        in1,
                        in2});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginmoveSingleUser(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("moveSingleUser", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndmoveSingleUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void moveSingleUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in2) {
            this.moveSingleUserAsync(in0, in1, in2, null);
        }
        
        /// <remarks/>
        public void moveSingleUserAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserSecurityDO in1, Unique.SwitchAPI.AS5300.APIProxy.Type.DomainNaturalKeyDO in2, object userState) {
            if ((this.moveSingleUserOperationCompleted == null)) {
                this.moveSingleUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmoveSingleUserOperationCompleted);
            }
            this.InvokeAsync("moveSingleUser", new object[] {
                        in0,
                        in1,
                        in2}, this.moveSingleUserOperationCompleted, userState);
        }
        
        private void OnmoveSingleUserOperationCompleted(object arg) {
            if ((this.moveSingleUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.moveSingleUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserLastLoginDataReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LastLoginDO getUserLastLoginData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserLastLoginData", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LastLoginDO)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserLastLoginData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserLastLoginData", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.LastLoginDO EndgetUserLastLoginData(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.LastLoginDO)(results[0]));
        }
        
        /// <remarks/>
        public void getUserLastLoginDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserLastLoginDataAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserLastLoginDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserLastLoginDataOperationCompleted == null)) {
                this.getUserLastLoginDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserLastLoginDataOperationCompleted);
            }
            this.InvokeAsync("getUserLastLoginData", new object[] {
                        in0}, this.getUserLastLoginDataOperationCompleted, userState);
        }
        
        private void OngetUserLastLoginDataOperationCompleted(object arg) {
            if ((this.getUserLastLoginDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserLastLoginDataCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserLastLoginDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getSmgrCommAddressReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] getSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getSmgrCommAddress", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getSmgrCommAddress", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] EndgetSmgrCommAddress(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getSmgrCommAddressAsync(in0, null);
        }
        
        /// <remarks/>
        public void getSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getSmgrCommAddressOperationCompleted == null)) {
                this.getSmgrCommAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetSmgrCommAddressOperationCompleted);
            }
            this.InvokeAsync("getSmgrCommAddress", new object[] {
                        in0}, this.getSmgrCommAddressOperationCompleted, userState);
        }
        
        private void OngetSmgrCommAddressOperationCompleted(object arg) {
            if ((this.getSmgrCommAddressCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getSmgrCommAddressCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getSmgrCommAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void setSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] in1) {
            this.Invoke("setSmgrCommAddress", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setSmgrCommAddress", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetSmgrCommAddress(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] in1) {
            this.setSmgrCommAddressAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO[] in1, object userState) {
            if ((this.setSmgrCommAddressOperationCompleted == null)) {
                this.setSmgrCommAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetSmgrCommAddressOperationCompleted);
            }
            this.InvokeAsync("setSmgrCommAddress", new object[] {
                        in0,
                        in1}, this.setSmgrCommAddressOperationCompleted, userState);
        }
        
        private void OnsetSmgrCommAddressOperationCompleted(object arg) {
            if ((this.setSmgrCommAddressCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setSmgrCommAddressCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void removeSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO in1) {
            this.Invoke("removeSmgrCommAddress", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginremoveSmgrCommAddress(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeSmgrCommAddress", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndremoveSmgrCommAddress(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void removeSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO in1) {
            this.removeSmgrCommAddressAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void removeSmgrCommAddressAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.SmgrCommAddrNaturalKeyDO in1, object userState) {
            if ((this.removeSmgrCommAddressOperationCompleted == null)) {
                this.removeSmgrCommAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveSmgrCommAddressOperationCompleted);
            }
            this.InvokeAsync("removeSmgrCommAddress", new object[] {
                        in0,
                        in1}, this.removeSmgrCommAddressOperationCompleted, userState);
        }
        
        private void OnremoveSmgrCommAddressOperationCompleted(object arg) {
            if ((this.removeSmgrCommAddressCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeSmgrCommAddressCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getUserPasswordHistoryDataReturn")]
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] getUserPasswordHistoryData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getUserPasswordHistoryData", new object[] {
                        in0});
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BegingetUserPasswordHistoryData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getUserPasswordHistoryData", new object[] {
                        in0}, callback, asyncState);
        }
        
        /// <remarks/>
        public Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] EndgetUserPasswordHistoryData(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[])(results[0]));
        }
        
        /// <remarks/>
        public void getUserPasswordHistoryDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0) {
            this.getUserPasswordHistoryDataAsync(in0, null);
        }
        
        /// <remarks/>
        public void getUserPasswordHistoryDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, object userState) {
            if ((this.getUserPasswordHistoryDataOperationCompleted == null)) {
                this.getUserPasswordHistoryDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetUserPasswordHistoryDataOperationCompleted);
            }
            this.InvokeAsync("getUserPasswordHistoryData", new object[] {
                        in0}, this.getUserPasswordHistoryDataOperationCompleted, userState);
        }
        
        private void OngetUserPasswordHistoryDataOperationCompleted(object arg) {
            if ((this.getUserPasswordHistoryDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getUserPasswordHistoryDataCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getUserPasswordHistoryDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
        public void setUserPasswordHistoryData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] in1) {
            this.Invoke("setUserPasswordHistoryData", new object[] {
                        in0,
                        in1});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginsetUserPasswordHistoryData(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setUserPasswordHistoryData", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndsetUserPasswordHistoryData(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void setUserPasswordHistoryDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] in1) {
            this.setUserPasswordHistoryDataAsync(in0, in1, null);
        }
        
        /// <remarks/>
        public void setUserPasswordHistoryDataAsync(Unique.SwitchAPI.AS5300.APIProxy.Type.UserNaturalKeyDO in0, Unique.SwitchAPI.AS5300.APIProxy.Type.UserPasswordHistoryDO[] in1, object userState) {
            if ((this.setUserPasswordHistoryDataOperationCompleted == null)) {
                this.setUserPasswordHistoryDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetUserPasswordHistoryDataOperationCompleted);
            }
            this.InvokeAsync("setUserPasswordHistoryData", new object[] {
                        in0,
                        in1}, this.setUserPasswordHistoryDataOperationCompleted, userState);
        }
        
        private void OnsetUserPasswordHistoryDataOperationCompleted(object arg) {
            if ((this.setUserPasswordHistoryDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setUserPasswordHistoryDataCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="user.ws.nortelnetworks.com", ResponseNamespace="user.ws.nortelnetworks.com")]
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
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.UserAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
