namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using Unique.SwitchAPI.AS5300.APIProxy.Type;
    using TimeZoneAdminEvents = Unique.SwitchAPI.AS5300.APIProxy.Event.TimeZoneAdminIFService;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TimeZoneAdminService", Namespace="timezone.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ProvisioningDataObject))]
    public class TimeZoneAdminIFService : BaseProxy {

        private System.Threading.SendOrPostCallback getTimeZoneOperationCompleted;

        private System.Threading.SendOrPostCallback getAllTimeZonesOperationCompleted;

        private System.Threading.SendOrPostCallback addTimeZoneOperationCompleted;

        private System.Threading.SendOrPostCallback removeTimeZoneOperationCompleted;

        private System.Threading.SendOrPostCallback modifyTimeZoneOperationCompleted;

        private System.Threading.SendOrPostCallback getAllTimeZoneMetaDataOperationCompleted;

        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;

        public TimeZoneAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/TimeZoneAdminService";
        }
        
        public event TimeZoneAdminEvents.getTimeZoneCompletedEventHandler getTimeZoneCompleted;

        public event TimeZoneAdminEvents.getAllTimeZonesCompletedEventHandler getAllTimeZonesCompleted;

        public event TimeZoneAdminEvents.addTimeZoneCompletedEventHandler addTimeZoneCompleted;

        public event TimeZoneAdminEvents.removeTimeZoneCompletedEventHandler removeTimeZoneCompleted;

        public event TimeZoneAdminEvents.modifyTimeZoneCompletedEventHandler modifyTimeZoneCompleted;

        public event TimeZoneAdminEvents.getAllTimeZoneMetaDataCompletedEventHandler getAllTimeZoneMetaDataCompleted;

        public event TimeZoneAdminEvents.getWSVersionCompletedEventHandler getWSVersionCompleted;

        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getTimeZoneReturn")]
        public TimeZoneDO getTimeZone(TimeZoneNaturalKeyDO in0) {
            object[] results = this.Invoke("getTimeZone", new object[] {
                        in0});
            return ((TimeZoneDO)(results[0]));
        }
        
        public System.IAsyncResult BegingetTimeZone(TimeZoneNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getTimeZone", new object[] {
                        in0}, callback, asyncState);
        }
        
        public TimeZoneDO EndgetTimeZone(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TimeZoneDO)(results[0]));
        }
        
        public void getTimeZoneAsync(TimeZoneNaturalKeyDO in0) {
            this.getTimeZoneAsync(in0, null);
        }
        
        public void getTimeZoneAsync(TimeZoneNaturalKeyDO in0, object userState) {
            if ((this.getTimeZoneOperationCompleted == null)) {
                this.getTimeZoneOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetTimeZoneOperationCompleted);
            }
            this.InvokeAsync("getTimeZone", new object[] {
                        in0}, this.getTimeZoneOperationCompleted, userState);
        }
        
        private void OngetTimeZoneOperationCompleted(object arg) {
            if ((this.getTimeZoneCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getTimeZoneCompleted(this, new TimeZoneAdminEvents.getTimeZoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllTimeZonesReturn")]
        public TimeZoneDO[] getAllTimeZones() {
            object[] results = this.Invoke("getAllTimeZones", new object[0]);
            return ((TimeZoneDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetAllTimeZones(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllTimeZones", new object[0], callback, asyncState);
        }
        
        public TimeZoneDO[] EndgetAllTimeZones(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TimeZoneDO[])(results[0]));
        }
        
        public void getAllTimeZonesAsync() {
            this.getAllTimeZonesAsync(null);
        }
        
        public void getAllTimeZonesAsync(object userState) {
            if ((this.getAllTimeZonesOperationCompleted == null)) {
                this.getAllTimeZonesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllTimeZonesOperationCompleted);
            }
            this.InvokeAsync("getAllTimeZones", new object[0], this.getAllTimeZonesOperationCompleted, userState);
        }
        
        private void OngetAllTimeZonesOperationCompleted(object arg) {
            if ((this.getAllTimeZonesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllTimeZonesCompleted(this, new TimeZoneAdminEvents.getAllTimeZonesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        public void addTimeZone(TimeZoneDO in0) {
            this.Invoke("addTimeZone", new object[] {
                        in0});
        }
        
        public System.IAsyncResult BeginaddTimeZone(TimeZoneDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addTimeZone", new object[] {
                        in0}, callback, asyncState);
        }
        
        public void EndaddTimeZone(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void addTimeZoneAsync(TimeZoneDO in0) {
            this.addTimeZoneAsync(in0, null);
        }
        
        public void addTimeZoneAsync(TimeZoneDO in0, object userState) {
            if ((this.addTimeZoneOperationCompleted == null)) {
                this.addTimeZoneOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddTimeZoneOperationCompleted);
            }
            this.InvokeAsync("addTimeZone", new object[] {
                        in0}, this.addTimeZoneOperationCompleted, userState);
        }
        
        private void OnaddTimeZoneOperationCompleted(object arg) {
            if ((this.addTimeZoneCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addTimeZoneCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        public void removeTimeZone(TimeZoneNaturalKeyDO in0) {
            this.Invoke("removeTimeZone", new object[] {
                        in0});
        }
        
        public System.IAsyncResult BeginremoveTimeZone(TimeZoneNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeTimeZone", new object[] {
                        in0}, callback, asyncState);
        }
        
        public void EndremoveTimeZone(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void removeTimeZoneAsync(TimeZoneNaturalKeyDO in0) {
            this.removeTimeZoneAsync(in0, null);
        }
        
        public void removeTimeZoneAsync(TimeZoneNaturalKeyDO in0, object userState) {
            if ((this.removeTimeZoneOperationCompleted == null)) {
                this.removeTimeZoneOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveTimeZoneOperationCompleted);
            }
            this.InvokeAsync("removeTimeZone", new object[] {
                        in0}, this.removeTimeZoneOperationCompleted, userState);
        }
        
        private void OnremoveTimeZoneOperationCompleted(object arg) {
            if ((this.removeTimeZoneCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeTimeZoneCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        public void modifyTimeZone(TimeZoneNaturalKeyDO in0, TimeZoneDO in1) {
            this.Invoke("modifyTimeZone", new object[] {
                        in0,
                        in1});
        }
        
        public System.IAsyncResult BeginmodifyTimeZone(TimeZoneNaturalKeyDO in0, TimeZoneDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyTimeZone", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }
        
        public void EndmodifyTimeZone(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        public void modifyTimeZoneAsync(TimeZoneNaturalKeyDO in0, TimeZoneDO in1) {
            this.modifyTimeZoneAsync(in0, in1, null);
        }
        
        public void modifyTimeZoneAsync(TimeZoneNaturalKeyDO in0, TimeZoneDO in1, object userState) {
            if ((this.modifyTimeZoneOperationCompleted == null)) {
                this.modifyTimeZoneOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyTimeZoneOperationCompleted);
            }
            this.InvokeAsync("modifyTimeZone", new object[] {
                        in0,
                        in1}, this.modifyTimeZoneOperationCompleted, userState);
        }
        
        private void OnmodifyTimeZoneOperationCompleted(object arg) {
            if ((this.modifyTimeZoneCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyTimeZoneCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllTimeZoneMetaDataReturn")]
        public TimeZoneMetaDataDO[] getAllTimeZoneMetaData() {
            object[] results = this.Invoke("getAllTimeZoneMetaData", new object[0]);
            return ((TimeZoneMetaDataDO[])(results[0]));
        }
        
        public System.IAsyncResult BegingetAllTimeZoneMetaData(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllTimeZoneMetaData", new object[0], callback, asyncState);
        }
        
        public TimeZoneMetaDataDO[] EndgetAllTimeZoneMetaData(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TimeZoneMetaDataDO[])(results[0]));
        }
        
        public void getAllTimeZoneMetaDataAsync() {
            this.getAllTimeZoneMetaDataAsync(null);
        }
        
        public void getAllTimeZoneMetaDataAsync(object userState) {
            if ((this.getAllTimeZoneMetaDataOperationCompleted == null)) {
                this.getAllTimeZoneMetaDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllTimeZoneMetaDataOperationCompleted);
            }
            this.InvokeAsync("getAllTimeZoneMetaData", new object[0], this.getAllTimeZoneMetaDataOperationCompleted, userState);
        }
        
        private void OngetAllTimeZoneMetaDataOperationCompleted(object arg) {
            if ((this.getAllTimeZoneMetaDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllTimeZoneMetaDataCompleted(this, new TimeZoneAdminEvents.getAllTimeZoneMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="timezone.ws.nortelnetworks.com", ResponseNamespace="timezone.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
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
                this.getWSVersionCompleted(this, new TimeZoneAdminEvents.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
