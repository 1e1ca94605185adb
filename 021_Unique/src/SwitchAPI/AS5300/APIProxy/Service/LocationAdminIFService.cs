namespace Unique.SwitchAPI.AS5300.APIProxy.Service {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using Unique.SwitchAPI.AS5300.APIProxy.Type;
    using Unique.SwitchAPI.AS5300.APIProxy.Event;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="LocationAdminService", Namespace="location.ws.nortelnetworks.com")]
    [System.Xml.Serialization.SoapIncludeAttribute(typeof(ProvisioningDataObject))]
    public class LocationAdminIFService : BaseProxy {
        
        private System.Threading.SendOrPostCallback getLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback addLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback addRootLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback modifyLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeLocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLocationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllRootLocationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback getChildrenLocationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLocationsByParentOperationCompleted;
        
        private System.Threading.SendOrPostCallback getDeprecatedLocationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback purgeDeprecatedLocationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback setLocationForDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLocationForDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeLocationFromDomainOperationCompleted;
        
        private System.Threading.SendOrPostCallback setLocationForUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback getLocationForUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback removeLocationFromUserOperationCompleted;
        
        private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;

        public LocationAdminIFService() {
            this.Url = "http://localhost:8080/prov/services/LocationAdminService";
        }

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationCompletedEventHandler getLocationCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.addLocationCompletedEventHandler addLocationCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.addRootLocationCompletedEventHandler addRootLocationCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.modifyLocationCompletedEventHandler modifyLocationCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.removeLocationCompletedEventHandler removeLocationCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationsCompletedEventHandler getLocationsCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getAllRootLocationsCompletedEventHandler getAllRootLocationsCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getChildrenLocationsCompletedEventHandler getChildrenLocationsCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationsByParentCompletedEventHandler getLocationsByParentCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getDeprecatedLocationsCompletedEventHandler getDeprecatedLocationsCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.purgeDeprecatedLocationsCompletedEventHandler purgeDeprecatedLocationsCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.setLocationForDomainCompletedEventHandler setLocationForDomainCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationForDomainCompletedEventHandler getLocationForDomainCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.removeLocationFromDomainCompletedEventHandler removeLocationFromDomainCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.setLocationForUserCompletedEventHandler setLocationForUserCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationForUserCompletedEventHandler getLocationForUserCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.removeLocationFromUserCompletedEventHandler removeLocationFromUserCompleted;

        /// <remarks/>
        public event Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getWSVersionCompletedEventHandler getWSVersionCompleted;

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocationReturn")]
        public LocationDO getLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            object[] results = this.Invoke("getLocation", new object[] {
                        in0,
                        in1});
            return ((LocationDO)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLocation", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public LocationDO EndgetLocation(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationDO)(results[0]));
        }

        /// <remarks/>
        public void getLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.getLocationAsync(in0, in1, null);
        }

        /// <remarks/>
        public void getLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.getLocationOperationCompleted == null)) {
                this.getLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocationOperationCompleted);
            }
            this.InvokeAsync("getLocation", new object[] {
                        in0,
                        in1}, this.getLocationOperationCompleted, userState);
        }

        private void OngetLocationOperationCompleted(object arg) {
            if ((this.getLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocationCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void addLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2) {
            this.Invoke("addLocation", new object[] {
                        in0,
                        in1,
                        in2});
        }

        /// <remarks/>
        public System.IAsyncResult BeginaddLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addLocation", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }

        /// <remarks/>
        public void EndaddLocation(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void addLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2) {
            this.addLocationAsync(in0, in1, in2, null);
        }

        /// <remarks/>
        public void addLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2, object userState) {
            if ((this.addLocationOperationCompleted == null)) {
                this.addLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddLocationOperationCompleted);
            }
            this.InvokeAsync("addLocation", new object[] {
                        in0,
                        in1,
                        in2}, this.addLocationOperationCompleted, userState);
        }

        private void OnaddLocationOperationCompleted(object arg) {
            if ((this.addLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addLocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void addRootLocation(DomainNaturalKeyDO in0, LocationDO in1) {
            this.Invoke("addRootLocation", new object[] {
                        in0,
                        in1});
        }

        /// <remarks/>
        public System.IAsyncResult BeginaddRootLocation(DomainNaturalKeyDO in0, LocationDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("addRootLocation", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public void EndaddRootLocation(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void addRootLocationAsync(DomainNaturalKeyDO in0, LocationDO in1) {
            this.addRootLocationAsync(in0, in1, null);
        }

        /// <remarks/>
        public void addRootLocationAsync(DomainNaturalKeyDO in0, LocationDO in1, object userState) {
            if ((this.addRootLocationOperationCompleted == null)) {
                this.addRootLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddRootLocationOperationCompleted);
            }
            this.InvokeAsync("addRootLocation", new object[] {
                        in0,
                        in1}, this.addRootLocationOperationCompleted, userState);
        }

        private void OnaddRootLocationOperationCompleted(object arg) {
            if ((this.addRootLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.addRootLocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void modifyLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2) {
            this.Invoke("modifyLocation", new object[] {
                        in0,
                        in1,
                        in2});
        }

        /// <remarks/>
        public System.IAsyncResult BeginmodifyLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("modifyLocation", new object[] {
                        in0,
                        in1,
                        in2}, callback, asyncState);
        }

        /// <remarks/>
        public void EndmodifyLocation(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void modifyLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2) {
            this.modifyLocationAsync(in0, in1, in2, null);
        }

        /// <remarks/>
        public void modifyLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, LocationDO in2, object userState) {
            if ((this.modifyLocationOperationCompleted == null)) {
                this.modifyLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyLocationOperationCompleted);
            }
            this.InvokeAsync("modifyLocation", new object[] {
                        in0,
                        in1,
                        in2}, this.modifyLocationOperationCompleted, userState);
        }

        private void OnmodifyLocationOperationCompleted(object arg) {
            if ((this.modifyLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.modifyLocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void removeLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.Invoke("removeLocation", new object[] {
                        in0,
                        in1});
        }

        /// <remarks/>
        public System.IAsyncResult BeginremoveLocation(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeLocation", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public void EndremoveLocation(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void removeLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.removeLocationAsync(in0, in1, null);
        }

        /// <remarks/>
        public void removeLocationAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.removeLocationOperationCompleted == null)) {
                this.removeLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveLocationOperationCompleted);
            }
            this.InvokeAsync("removeLocation", new object[] {
                        in0,
                        in1}, this.removeLocationOperationCompleted, userState);
        }

        private void OnremoveLocationOperationCompleted(object arg) {
            if ((this.removeLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeLocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocationsReturn")]
        public LocationDO[] getLocations(DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getLocations", new object[] {
                        in0});
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetLocations(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLocations", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public LocationDO[] EndgetLocations(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public void getLocationsAsync(DomainNaturalKeyDO in0) {
            this.getLocationsAsync(in0, null);
        }

        /// <remarks/>
        public void getLocationsAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.getLocationsOperationCompleted == null)) {
                this.getLocationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocationsOperationCompleted);
            }
            this.InvokeAsync("getLocations", new object[] {
                        in0}, this.getLocationsOperationCompleted, userState);
        }

        private void OngetLocationsOperationCompleted(object arg) {
            if ((this.getLocationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocationsCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getAllRootLocationsReturn")]
        public LocationNaturalKeyDO[] getAllRootLocations(DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getAllRootLocations", new object[] {
                        in0});
            return ((LocationNaturalKeyDO[])(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetAllRootLocations(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getAllRootLocations", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public LocationNaturalKeyDO[] EndgetAllRootLocations(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationNaturalKeyDO[])(results[0]));
        }

        /// <remarks/>
        public void getAllRootLocationsAsync(DomainNaturalKeyDO in0) {
            this.getAllRootLocationsAsync(in0, null);
        }

        /// <remarks/>
        public void getAllRootLocationsAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.getAllRootLocationsOperationCompleted == null)) {
                this.getAllRootLocationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllRootLocationsOperationCompleted);
            }
            this.InvokeAsync("getAllRootLocations", new object[] {
                        in0}, this.getAllRootLocationsOperationCompleted, userState);
        }

        private void OngetAllRootLocationsOperationCompleted(object arg) {
            if ((this.getAllRootLocationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllRootLocationsCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getAllRootLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getChildrenLocationsReturn")]
        public LocationDO[] getChildrenLocations(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            object[] results = this.Invoke("getChildrenLocations", new object[] {
                        in0,
                        in1});
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetChildrenLocations(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getChildrenLocations", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public LocationDO[] EndgetChildrenLocations(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public void getChildrenLocationsAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.getChildrenLocationsAsync(in0, in1, null);
        }

        /// <remarks/>
        public void getChildrenLocationsAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.getChildrenLocationsOperationCompleted == null)) {
                this.getChildrenLocationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetChildrenLocationsOperationCompleted);
            }
            this.InvokeAsync("getChildrenLocations", new object[] {
                        in0,
                        in1}, this.getChildrenLocationsOperationCompleted, userState);
        }

        private void OngetChildrenLocationsOperationCompleted(object arg) {
            if ((this.getChildrenLocationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getChildrenLocationsCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getChildrenLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocationsByParentReturn")]
        public LocationDO[] getLocationsByParent(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            object[] results = this.Invoke("getLocationsByParent", new object[] {
                        in0,
                        in1});
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetLocationsByParent(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLocationsByParent", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public LocationDO[] EndgetLocationsByParent(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public void getLocationsByParentAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.getLocationsByParentAsync(in0, in1, null);
        }

        /// <remarks/>
        public void getLocationsByParentAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.getLocationsByParentOperationCompleted == null)) {
                this.getLocationsByParentOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocationsByParentOperationCompleted);
            }
            this.InvokeAsync("getLocationsByParent", new object[] {
                        in0,
                        in1}, this.getLocationsByParentOperationCompleted, userState);
        }

        private void OngetLocationsByParentOperationCompleted(object arg) {
            if ((this.getLocationsByParentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocationsByParentCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationsByParentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getDeprecatedLocationsReturn")]
        public LocationDO[] getDeprecatedLocations(DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getDeprecatedLocations", new object[] {
                        in0});
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetDeprecatedLocations(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getDeprecatedLocations", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public LocationDO[] EndgetDeprecatedLocations(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationDO[])(results[0]));
        }

        /// <remarks/>
        public void getDeprecatedLocationsAsync(DomainNaturalKeyDO in0) {
            this.getDeprecatedLocationsAsync(in0, null);
        }

        /// <remarks/>
        public void getDeprecatedLocationsAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.getDeprecatedLocationsOperationCompleted == null)) {
                this.getDeprecatedLocationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDeprecatedLocationsOperationCompleted);
            }
            this.InvokeAsync("getDeprecatedLocations", new object[] {
                        in0}, this.getDeprecatedLocationsOperationCompleted, userState);
        }

        private void OngetDeprecatedLocationsOperationCompleted(object arg) {
            if ((this.getDeprecatedLocationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDeprecatedLocationsCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getDeprecatedLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void purgeDeprecatedLocations(DomainNaturalKeyDO in0) {
            this.Invoke("purgeDeprecatedLocations", new object[] {
                        in0});
        }

        /// <remarks/>
        public System.IAsyncResult BeginpurgeDeprecatedLocations(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("purgeDeprecatedLocations", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public void EndpurgeDeprecatedLocations(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void purgeDeprecatedLocationsAsync(DomainNaturalKeyDO in0) {
            this.purgeDeprecatedLocationsAsync(in0, null);
        }

        /// <remarks/>
        public void purgeDeprecatedLocationsAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.purgeDeprecatedLocationsOperationCompleted == null)) {
                this.purgeDeprecatedLocationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnpurgeDeprecatedLocationsOperationCompleted);
            }
            this.InvokeAsync("purgeDeprecatedLocations", new object[] {
                        in0}, this.purgeDeprecatedLocationsOperationCompleted, userState);
        }

        private void OnpurgeDeprecatedLocationsOperationCompleted(object arg) {
            if ((this.purgeDeprecatedLocationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.purgeDeprecatedLocationsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void setLocationForDomain(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.Invoke("setLocationForDomain", new object[] {
                        in0,
                        in1});
        }

        /// <remarks/>
        public System.IAsyncResult BeginsetLocationForDomain(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setLocationForDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public void EndsetLocationForDomain(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void setLocationForDomainAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.setLocationForDomainAsync(in0, in1, null);
        }

        /// <remarks/>
        public void setLocationForDomainAsync(DomainNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.setLocationForDomainOperationCompleted == null)) {
                this.setLocationForDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetLocationForDomainOperationCompleted);
            }
            this.InvokeAsync("setLocationForDomain", new object[] {
                        in0,
                        in1}, this.setLocationForDomainOperationCompleted, userState);
        }

        private void OnsetLocationForDomainOperationCompleted(object arg) {
            if ((this.setLocationForDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setLocationForDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocationForDomainReturn")]
        public LocationNaturalKeyDO getLocationForDomain(DomainNaturalKeyDO in0) {
            object[] results = this.Invoke("getLocationForDomain", new object[] {
                        in0});
            return ((LocationNaturalKeyDO)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetLocationForDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLocationForDomain", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public LocationNaturalKeyDO EndgetLocationForDomain(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationNaturalKeyDO)(results[0]));
        }

        /// <remarks/>
        public void getLocationForDomainAsync(DomainNaturalKeyDO in0) {
            this.getLocationForDomainAsync(in0, null);
        }

        /// <remarks/>
        public void getLocationForDomainAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.getLocationForDomainOperationCompleted == null)) {
                this.getLocationForDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocationForDomainOperationCompleted);
            }
            this.InvokeAsync("getLocationForDomain", new object[] {
                        in0}, this.getLocationForDomainOperationCompleted, userState);
        }

        private void OngetLocationForDomainOperationCompleted(object arg) {
            if ((this.getLocationForDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocationForDomainCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationForDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void removeLocationFromDomain(DomainNaturalKeyDO in0) {
            this.Invoke("removeLocationFromDomain", new object[] {
                        in0});
        }

        /// <remarks/>
        public System.IAsyncResult BeginremoveLocationFromDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeLocationFromDomain", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public void EndremoveLocationFromDomain(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void removeLocationFromDomainAsync(DomainNaturalKeyDO in0) {
            this.removeLocationFromDomainAsync(in0, null);
        }

        /// <remarks/>
        public void removeLocationFromDomainAsync(DomainNaturalKeyDO in0, object userState) {
            if ((this.removeLocationFromDomainOperationCompleted == null)) {
                this.removeLocationFromDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveLocationFromDomainOperationCompleted);
            }
            this.InvokeAsync("removeLocationFromDomain", new object[] {
                        in0}, this.removeLocationFromDomainOperationCompleted, userState);
        }

        private void OnremoveLocationFromDomainOperationCompleted(object arg) {
            if ((this.removeLocationFromDomainCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeLocationFromDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void setLocationForUser(UserNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.Invoke("setLocationForUser", new object[] {
                        in0,
                        in1});
        }

        /// <remarks/>
        public System.IAsyncResult BeginsetLocationForUser(UserNaturalKeyDO in0, LocationNaturalKeyDO in1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("setLocationForUser", new object[] {
                        in0,
                        in1}, callback, asyncState);
        }

        /// <remarks/>
        public void EndsetLocationForUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void setLocationForUserAsync(UserNaturalKeyDO in0, LocationNaturalKeyDO in1) {
            this.setLocationForUserAsync(in0, in1, null);
        }

        /// <remarks/>
        public void setLocationForUserAsync(UserNaturalKeyDO in0, LocationNaturalKeyDO in1, object userState) {
            if ((this.setLocationForUserOperationCompleted == null)) {
                this.setLocationForUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetLocationForUserOperationCompleted);
            }
            this.InvokeAsync("setLocationForUser", new object[] {
                        in0,
                        in1}, this.setLocationForUserOperationCompleted, userState);
        }

        private void OnsetLocationForUserOperationCompleted(object arg) {
            if ((this.setLocationForUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.setLocationForUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        [return: System.Xml.Serialization.SoapElementAttribute("getLocationForUserReturn")]
        public LocationNaturalKeyDO getLocationForUser(UserNaturalKeyDO in0) {
            object[] results = this.Invoke("getLocationForUser", new object[] {
                        in0});
            return ((LocationNaturalKeyDO)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BegingetLocationForUser(UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("getLocationForUser", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public LocationNaturalKeyDO EndgetLocationForUser(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((LocationNaturalKeyDO)(results[0]));
        }

        /// <remarks/>
        public void getLocationForUserAsync(UserNaturalKeyDO in0) {
            this.getLocationForUserAsync(in0, null);
        }

        /// <remarks/>
        public void getLocationForUserAsync(UserNaturalKeyDO in0, object userState) {
            if ((this.getLocationForUserOperationCompleted == null)) {
                this.getLocationForUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetLocationForUserOperationCompleted);
            }
            this.InvokeAsync("getLocationForUser", new object[] {
                        in0}, this.getLocationForUserOperationCompleted, userState);
        }

        private void OngetLocationForUserOperationCompleted(object arg) {
            if ((this.getLocationForUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getLocationForUserCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getLocationForUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
        public void removeLocationFromUser(UserNaturalKeyDO in0) {
            this.Invoke("removeLocationFromUser", new object[] {
                        in0});
        }

        /// <remarks/>
        public System.IAsyncResult BeginremoveLocationFromUser(UserNaturalKeyDO in0, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("removeLocationFromUser", new object[] {
                        in0}, callback, asyncState);
        }

        /// <remarks/>
        public void EndremoveLocationFromUser(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }

        /// <remarks/>
        public void removeLocationFromUserAsync(UserNaturalKeyDO in0) {
            this.removeLocationFromUserAsync(in0, null);
        }

        /// <remarks/>
        public void removeLocationFromUserAsync(UserNaturalKeyDO in0, object userState) {
            if ((this.removeLocationFromUserOperationCompleted == null)) {
                this.removeLocationFromUserOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveLocationFromUserOperationCompleted);
            }
            this.InvokeAsync("removeLocationFromUser", new object[] {
                        in0}, this.removeLocationFromUserOperationCompleted, userState);
        }

        private void OnremoveLocationFromUserOperationCompleted(object arg) {
            if ((this.removeLocationFromUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.removeLocationFromUserCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace="location.ws.nortelnetworks.com", ResponseNamespace="location.ws.nortelnetworks.com")]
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
                this.getWSVersionCompleted(this, new Unique.SwitchAPI.AS5300.APIProxy.Event.LocationAdminIFService.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
