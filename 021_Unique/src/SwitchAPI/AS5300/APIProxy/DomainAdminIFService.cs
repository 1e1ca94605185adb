using System;
using System.Web.Services;
using System.Diagnostics;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Unique.SwitchAPI.AS5300.APIProxy
{
    namespace Service
    {
        using Unique.SwitchAPI.AS5300.APIProxy.Type;
        using Events = Unique.SwitchAPI.AS5300.APIProxy.Event.DomainAdminIFService;
        [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        [System.ComponentModel.DesignerCategoryAttribute("code")]
        [System.Web.Services.WebServiceBindingAttribute(Name = "DomainAdminService", Namespace = "domain.ws.nortelnetworks.com")]
        [System.Xml.Serialization.SoapIncludeAttribute(typeof(ProvisioningDataObject))]
        public class DomainAdminIFService : BaseProxy
        {

            private System.Threading.SendOrPostCallback getDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getDomainsOperationCompleted;

            private System.Threading.SendOrPostCallback addRootDomainOperationCompleted;

            private System.Threading.SendOrPostCallback addSubDomainOperationCompleted;

            private System.Threading.SendOrPostCallback modifyDomainOperationCompleted;

            private System.Threading.SendOrPostCallback removeDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getChildrenDomainsOperationCompleted;

            private System.Threading.SendOrPostCallback getParentDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getRootDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getAllRootDomainNamesOperationCompleted;

            private System.Threading.SendOrPostCallback getAllChildrenDomainNamesOperationCompleted;

            private System.Threading.SendOrPostCallback getNumberOfDomainsOperationCompleted;

            private System.Threading.SendOrPostCallback getAllDomainNamesOperationCompleted;

            private System.Threading.SendOrPostCallback getAllDomainNamesWithParentNamesForAdminOperationCompleted;

            private System.Threading.SendOrPostCallback getAllDomainNamesInOrderOperationCompleted;

            private System.Threading.SendOrPostCallback getAssignedDomainAliasesOperationCompleted;

            private System.Threading.SendOrPostCallback setDomainAliasOperationCompleted;

            private System.Threading.SendOrPostCallback removeDomainAliasOperationCompleted;

            private System.Threading.SendOrPostCallback getDomainAliasOperationCompleted;

            private System.Threading.SendOrPostCallback setSmgrDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getSmgrDomainOperationCompleted;

            private System.Threading.SendOrPostCallback removeSmgrDomainOperationCompleted;

            private System.Threading.SendOrPostCallback getWSVersionOperationCompleted;

            public DomainAdminIFService()
            {
                this.Url = "http://localhost:8080/prov/services/DomainAdminService";
            }

            public event Events.getDomainCompletedEventHandler getDomainCompleted;

            public event Events.getDomainsCompletedEventHandler getDomainsCompleted;

            public event Events.addRootDomainCompletedEventHandler addRootDomainCompleted;

            public event Events.addSubDomainCompletedEventHandler addSubDomainCompleted;

            public event Events.modifyDomainCompletedEventHandler modifyDomainCompleted;

            public event Events.removeDomainCompletedEventHandler removeDomainCompleted;

            public event Events.getChildrenDomainsCompletedEventHandler getChildrenDomainsCompleted;

            public event Events.getParentDomainCompletedEventHandler getParentDomainCompleted;

            public event Events.getRootDomainCompletedEventHandler getRootDomainCompleted;

            public event Events.getAllRootDomainNamesCompletedEventHandler getAllRootDomainNamesCompleted;

            public event Events.getAllChildrenDomainNamesCompletedEventHandler getAllChildrenDomainNamesCompleted;

            public event Events.getNumberOfDomainsCompletedEventHandler getNumberOfDomainsCompleted;

            public event Events.getAllDomainNamesCompletedEventHandler getAllDomainNamesCompleted;

            public event Events.getAllDomainNamesWithParentNamesForAdminCompletedEventHandler getAllDomainNamesWithParentNamesForAdminCompleted;

            public event Events.getAllDomainNamesInOrderCompletedEventHandler getAllDomainNamesInOrderCompleted;

            public event Events.getAssignedDomainAliasesCompletedEventHandler getAssignedDomainAliasesCompleted;

            public event Events.setDomainAliasCompletedEventHandler setDomainAliasCompleted;

            public event Events.removeDomainAliasCompletedEventHandler removeDomainAliasCompleted;

            public event Events.getDomainAliasCompletedEventHandler getDomainAliasCompleted;

            public event Events.setSmgrDomainCompletedEventHandler setSmgrDomainCompleted;

            public event Events.getSmgrDomainCompletedEventHandler getSmgrDomainCompleted;

            public event Events.removeSmgrDomainCompletedEventHandler removeSmgrDomainCompleted;

            public event Events.getWSVersionCompletedEventHandler getWSVersionCompleted;

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getDomainReturn")]
            public DomainDO getDomain(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getDomain", new object[] {
                        in0});
                return ((DomainDO)(results[0]));
            }

            public System.IAsyncResult BegingetDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainDO EndgetDomain(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainDO)(results[0]));
            }

            public void getDomainAsync(DomainNaturalKeyDO in0)
            {
                this.getDomainAsync(in0, null);
            }

            public void getDomainAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getDomainOperationCompleted == null))
                {
                    this.getDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDomainOperationCompleted);
                }
                this.InvokeAsync("getDomain", new object[] {
                        in0}, this.getDomainOperationCompleted, userState);
            }

            private void OngetDomainOperationCompleted(object arg)
            {
                if ((this.getDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getDomainCompleted(this, new Events.getDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getDomainsReturn")]
            public DomainDO[] getDomains(StartStopDO in0)
            {
                object[] results = this.Invoke("getDomains", new object[] {
                        in0});
                return ((DomainDO[])(results[0]));
            }

            public System.IAsyncResult BegingetDomains(StartStopDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getDomains", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainDO[] EndgetDomains(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainDO[])(results[0]));
            }

            public void getDomainsAsync(StartStopDO in0)
            {
                this.getDomainsAsync(in0, null);
            }

            public void getDomainsAsync(StartStopDO in0, object userState)
            {
                if ((this.getDomainsOperationCompleted == null))
                {
                    this.getDomainsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDomainsOperationCompleted);
                }
                this.InvokeAsync("getDomains", new object[] {
                        in0}, this.getDomainsOperationCompleted, userState);
            }

            private void OngetDomainsOperationCompleted(object arg)
            {
                if ((this.getDomainsCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getDomainsCompleted(this, new Events.getDomainsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void addRootDomain(DomainDO in0)
            {
                this.Invoke("addRootDomain", new object[] {
                        in0});
            }

            public System.IAsyncResult BeginaddRootDomain(DomainDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("addRootDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public void EndaddRootDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void addRootDomainAsync(DomainDO in0)
            {
                this.addRootDomainAsync(in0, null);
            }

            public void addRootDomainAsync(DomainDO in0, object userState)
            {
                if ((this.addRootDomainOperationCompleted == null))
                {
                    this.addRootDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddRootDomainOperationCompleted);
                }
                this.InvokeAsync("addRootDomain", new object[] {
                        in0}, this.addRootDomainOperationCompleted, userState);
            }

            private void OnaddRootDomainOperationCompleted(object arg)
            {
                if ((this.addRootDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.addRootDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void addSubDomain(DomainNaturalKeyDO in0, DomainDO in1)
            {
                this.Invoke("addSubDomain", new object[] {
                        in0,
                        in1});
            }

            public System.IAsyncResult BeginaddSubDomain(DomainNaturalKeyDO in0, DomainDO in1, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("addSubDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
            }

            public void EndaddSubDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void addSubDomainAsync(DomainNaturalKeyDO in0, DomainDO in1)
            {
                this.addSubDomainAsync(in0, in1, null);
            }

            public void addSubDomainAsync(DomainNaturalKeyDO in0, DomainDO in1, object userState)
            {
                if ((this.addSubDomainOperationCompleted == null))
                {
                    this.addSubDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnaddSubDomainOperationCompleted);
                }
                this.InvokeAsync("addSubDomain", new object[] {
                        in0,
                        in1}, this.addSubDomainOperationCompleted, userState);
            }

            private void OnaddSubDomainOperationCompleted(object arg)
            {
                if ((this.addSubDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.addSubDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void modifyDomain(DomainNaturalKeyDO in0, DomainDO in1)
            {
                this.Invoke("modifyDomain", new object[] {
                        in0,
                        in1});
            }

            public System.IAsyncResult BeginmodifyDomain(DomainNaturalKeyDO in0, DomainDO in1, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("modifyDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
            }

            public void EndmodifyDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void modifyDomainAsync(DomainNaturalKeyDO in0, DomainDO in1)
            {
                this.modifyDomainAsync(in0, in1, null);
            }

            public void modifyDomainAsync(DomainNaturalKeyDO in0, DomainDO in1, object userState)
            {
                if ((this.modifyDomainOperationCompleted == null))
                {
                    this.modifyDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnmodifyDomainOperationCompleted);
                }
                this.InvokeAsync("modifyDomain", new object[] {
                        in0,
                        in1}, this.modifyDomainOperationCompleted, userState);
            }

            private void OnmodifyDomainOperationCompleted(object arg)
            {
                if ((this.modifyDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.modifyDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void removeDomain(DomainNaturalKeyDO in0)
            {
                this.Invoke("removeDomain", new object[] {
                        in0});
            }

            public System.IAsyncResult BeginremoveDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("removeDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public void EndremoveDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void removeDomainAsync(DomainNaturalKeyDO in0)
            {
                this.removeDomainAsync(in0, null);
            }

            public void removeDomainAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.removeDomainOperationCompleted == null))
                {
                    this.removeDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveDomainOperationCompleted);
                }
                this.InvokeAsync("removeDomain", new object[] {
                        in0}, this.removeDomainOperationCompleted, userState);
            }

            private void OnremoveDomainOperationCompleted(object arg)
            {
                if ((this.removeDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.removeDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getChildrenDomainsReturn")]
            public DomainDO[] getChildrenDomains(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getChildrenDomains", new object[] {
                        in0});
                return ((DomainDO[])(results[0]));
            }

            public System.IAsyncResult BegingetChildrenDomains(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getChildrenDomains", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainDO[] EndgetChildrenDomains(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainDO[])(results[0]));
            }

            public void getChildrenDomainsAsync(DomainNaturalKeyDO in0)
            {
                this.getChildrenDomainsAsync(in0, null);
            }

            public void getChildrenDomainsAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getChildrenDomainsOperationCompleted == null))
                {
                    this.getChildrenDomainsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetChildrenDomainsOperationCompleted);
                }
                this.InvokeAsync("getChildrenDomains", new object[] {
                        in0}, this.getChildrenDomainsOperationCompleted, userState);
            }

            private void OngetChildrenDomainsOperationCompleted(object arg)
            {
                if ((this.getChildrenDomainsCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getChildrenDomainsCompleted(this, new Events.getChildrenDomainsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getParentDomainReturn")]
            public DomainDO getParentDomain(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getParentDomain", new object[] {
                        in0});
                return ((DomainDO)(results[0]));
            }

            public System.IAsyncResult BegingetParentDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getParentDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainDO EndgetParentDomain(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainDO)(results[0]));
            }

            public void getParentDomainAsync(DomainNaturalKeyDO in0)
            {
                this.getParentDomainAsync(in0, null);
            }

            public void getParentDomainAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getParentDomainOperationCompleted == null))
                {
                    this.getParentDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetParentDomainOperationCompleted);
                }
                this.InvokeAsync("getParentDomain", new object[] {
                        in0}, this.getParentDomainOperationCompleted, userState);
            }

            private void OngetParentDomainOperationCompleted(object arg)
            {
                if ((this.getParentDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getParentDomainCompleted(this, new Events.getParentDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getRootDomainReturn")]
            public DomainDO getRootDomain(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getRootDomain", new object[] {
                        in0});
                return ((DomainDO)(results[0]));
            }

            public System.IAsyncResult BegingetRootDomain(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getRootDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainDO EndgetRootDomain(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainDO)(results[0]));
            }

            public void getRootDomainAsync(DomainNaturalKeyDO in0)
            {
                this.getRootDomainAsync(in0, null);
            }

            public void getRootDomainAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getRootDomainOperationCompleted == null))
                {
                    this.getRootDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetRootDomainOperationCompleted);
                }
                this.InvokeAsync("getRootDomain", new object[] {
                        in0}, this.getRootDomainOperationCompleted, userState);
            }

            private void OngetRootDomainOperationCompleted(object arg)
            {
                if ((this.getRootDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getRootDomainCompleted(this, new Events.getRootDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAllRootDomainNamesReturn")]
            public DomainNaturalKeyDO[] getAllRootDomainNames()
            {
                object[] results = this.Invoke("getAllRootDomainNames", new object[0]);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAllRootDomainNames(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAllRootDomainNames", new object[0], callback, asyncState);
            }

            public DomainNaturalKeyDO[] EndgetAllRootDomainNames(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public void getAllRootDomainNamesAsync()
            {
                this.getAllRootDomainNamesAsync(null);
            }

            public void getAllRootDomainNamesAsync(object userState)
            {
                if ((this.getAllRootDomainNamesOperationCompleted == null))
                {
                    this.getAllRootDomainNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllRootDomainNamesOperationCompleted);
                }
                this.InvokeAsync("getAllRootDomainNames", new object[0], this.getAllRootDomainNamesOperationCompleted, userState);
            }

            private void OngetAllRootDomainNamesOperationCompleted(object arg)
            {
                if ((this.getAllRootDomainNamesCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAllRootDomainNamesCompleted(this, new Events.getAllRootDomainNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAllChildrenDomainNamesReturn")]
            public DomainNaturalKeyDO[] getAllChildrenDomainNames(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getAllChildrenDomainNames", new object[] {
                        in0});
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAllChildrenDomainNames(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAllChildrenDomainNames", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainNaturalKeyDO[] EndgetAllChildrenDomainNames(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public void getAllChildrenDomainNamesAsync(DomainNaturalKeyDO in0)
            {
                this.getAllChildrenDomainNamesAsync(in0, null);
            }

            public void getAllChildrenDomainNamesAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getAllChildrenDomainNamesOperationCompleted == null))
                {
                    this.getAllChildrenDomainNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllChildrenDomainNamesOperationCompleted);
                }
                this.InvokeAsync("getAllChildrenDomainNames", new object[] {
                        in0}, this.getAllChildrenDomainNamesOperationCompleted, userState);
            }

            private void OngetAllChildrenDomainNamesOperationCompleted(object arg)
            {
                if ((this.getAllChildrenDomainNamesCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAllChildrenDomainNamesCompleted(this, new Events.getAllChildrenDomainNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getNumberOfDomainsReturn")]
            public int getNumberOfDomains()
            {
                object[] results = this.Invoke("getNumberOfDomains", new object[0]);
                return ((int)(results[0]));
            }

            public System.IAsyncResult BegingetNumberOfDomains(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getNumberOfDomains", new object[0], callback, asyncState);
            }

            public int EndgetNumberOfDomains(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((int)(results[0]));
            }

            public void getNumberOfDomainsAsync()
            {
                this.getNumberOfDomainsAsync(null);
            }

            public void getNumberOfDomainsAsync(object userState)
            {
                if ((this.getNumberOfDomainsOperationCompleted == null))
                {
                    this.getNumberOfDomainsOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetNumberOfDomainsOperationCompleted);
                }
                this.InvokeAsync("getNumberOfDomains", new object[0], this.getNumberOfDomainsOperationCompleted, userState);
            }

            private void OngetNumberOfDomainsOperationCompleted(object arg)
            {
                if ((this.getNumberOfDomainsCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getNumberOfDomainsCompleted(this, new Events.getNumberOfDomainsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAllDomainNamesReturn")]
            public DomainNaturalKeyDO[] getAllDomainNames()
            {
                object[] results = this.Invoke("getAllDomainNames", new object[0]);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAllDomainNames(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAllDomainNames", new object[0], callback, asyncState);
            }

            public DomainNaturalKeyDO[] EndgetAllDomainNames(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public void getAllDomainNamesAsync()
            {
                this.getAllDomainNamesAsync(null);
            }

            public void getAllDomainNamesAsync(object userState)
            {
                if ((this.getAllDomainNamesOperationCompleted == null))
                {
                    this.getAllDomainNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllDomainNamesOperationCompleted);
                }
                this.InvokeAsync("getAllDomainNames", new object[0], this.getAllDomainNamesOperationCompleted, userState);
            }

            private void OngetAllDomainNamesOperationCompleted(object arg)
            {
                if ((this.getAllDomainNamesCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAllDomainNamesCompleted(this, new Events.getAllDomainNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAllDomainNamesWithParentNamesForAdminReturn")]
            public DomainWithParentNaturalKeyDO[] getAllDomainNamesWithParentNamesForAdmin()
            {
                object[] results = this.Invoke("getAllDomainNamesWithParentNamesForAdmin", new object[0]);
                return ((DomainWithParentNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAllDomainNamesWithParentNamesForAdmin(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAllDomainNamesWithParentNamesForAdmin", new object[0], callback, asyncState);
            }

            public DomainWithParentNaturalKeyDO[] EndgetAllDomainNamesWithParentNamesForAdmin(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainWithParentNaturalKeyDO[])(results[0]));
            }

            public void getAllDomainNamesWithParentNamesForAdminAsync()
            {
                this.getAllDomainNamesWithParentNamesForAdminAsync(null);
            }

            public void getAllDomainNamesWithParentNamesForAdminAsync(object userState)
            {
                if ((this.getAllDomainNamesWithParentNamesForAdminOperationCompleted == null))
                {
                    this.getAllDomainNamesWithParentNamesForAdminOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllDomainNamesWithParentNamesForAdminOperationCompleted);
                }
                this.InvokeAsync("getAllDomainNamesWithParentNamesForAdmin", new object[0], this.getAllDomainNamesWithParentNamesForAdminOperationCompleted, userState);
            }

            private void OngetAllDomainNamesWithParentNamesForAdminOperationCompleted(object arg)
            {
                if ((this.getAllDomainNamesWithParentNamesForAdminCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAllDomainNamesWithParentNamesForAdminCompleted(this, new Events.getAllDomainNamesWithParentNamesForAdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAllDomainNamesInOrderReturn")]
            public DomainNaturalKeyDO[] getAllDomainNamesInOrder()
            {
                object[] results = this.Invoke("getAllDomainNamesInOrder", new object[0]);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAllDomainNamesInOrder(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAllDomainNamesInOrder", new object[0], callback, asyncState);
            }

            public DomainNaturalKeyDO[] EndgetAllDomainNamesInOrder(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainNaturalKeyDO[])(results[0]));
            }

            public void getAllDomainNamesInOrderAsync()
            {
                this.getAllDomainNamesInOrderAsync(null);
            }

            public void getAllDomainNamesInOrderAsync(object userState)
            {
                if ((this.getAllDomainNamesInOrderOperationCompleted == null))
                {
                    this.getAllDomainNamesInOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAllDomainNamesInOrderOperationCompleted);
                }
                this.InvokeAsync("getAllDomainNamesInOrder", new object[0], this.getAllDomainNamesInOrderOperationCompleted, userState);
            }

            private void OngetAllDomainNamesInOrderOperationCompleted(object arg)
            {
                if ((this.getAllDomainNamesInOrderCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAllDomainNamesInOrderCompleted(this, new Events.getAllDomainNamesInOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getAssignedDomainAliasesReturn")]
            public DomainAliasNaturalKeyDO[] getAssignedDomainAliases()
            {
                object[] results = this.Invoke("getAssignedDomainAliases", new object[0]);
                return ((DomainAliasNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetAssignedDomainAliases(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getAssignedDomainAliases", new object[0], callback, asyncState);
            }

            public DomainAliasNaturalKeyDO[] EndgetAssignedDomainAliases(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainAliasNaturalKeyDO[])(results[0]));
            }

            public void getAssignedDomainAliasesAsync()
            {
                this.getAssignedDomainAliasesAsync(null);
            }

            public void getAssignedDomainAliasesAsync(object userState)
            {
                if ((this.getAssignedDomainAliasesOperationCompleted == null))
                {
                    this.getAssignedDomainAliasesOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAssignedDomainAliasesOperationCompleted);
                }
                this.InvokeAsync("getAssignedDomainAliases", new object[0], this.getAssignedDomainAliasesOperationCompleted, userState);
            }

            private void OngetAssignedDomainAliasesOperationCompleted(object arg)
            {
                if ((this.getAssignedDomainAliasesCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getAssignedDomainAliasesCompleted(this, new Events.getAssignedDomainAliasesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void setDomainAlias(DomainNaturalKeyDO in0, DomainAliasNaturalKeyDO[] in1)
            {
                this.Invoke("setDomainAlias", new object[] {
                        in0,
                        in1});
            }

            public System.IAsyncResult BeginsetDomainAlias(DomainNaturalKeyDO in0, DomainAliasNaturalKeyDO[] in1, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("setDomainAlias", new object[] {
                        in0,
                        in1}, callback, asyncState);
            }

            public void EndsetDomainAlias(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void setDomainAliasAsync(DomainNaturalKeyDO in0, DomainAliasNaturalKeyDO[] in1)
            {
                this.setDomainAliasAsync(in0, in1, null);
            }

            public void setDomainAliasAsync(DomainNaturalKeyDO in0, DomainAliasNaturalKeyDO[] in1, object userState)
            {
                if ((this.setDomainAliasOperationCompleted == null))
                {
                    this.setDomainAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetDomainAliasOperationCompleted);
                }
                this.InvokeAsync("setDomainAlias", new object[] {
                        in0,
                        in1}, this.setDomainAliasOperationCompleted, userState);
            }

            private void OnsetDomainAliasOperationCompleted(object arg)
            {
                if ((this.setDomainAliasCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.setDomainAliasCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void removeDomainAlias(DomainNaturalKeyDO in0)
            {
                this.Invoke("removeDomainAlias", new object[] {
                        in0});
            }

            public System.IAsyncResult BeginremoveDomainAlias(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("removeDomainAlias", new object[] {
                        in0}, callback, asyncState);
            }

            public void EndremoveDomainAlias(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void removeDomainAliasAsync(DomainNaturalKeyDO in0)
            {
                this.removeDomainAliasAsync(in0, null);
            }

            public void removeDomainAliasAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.removeDomainAliasOperationCompleted == null))
                {
                    this.removeDomainAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveDomainAliasOperationCompleted);
                }
                this.InvokeAsync("removeDomainAlias", new object[] {
                        in0}, this.removeDomainAliasOperationCompleted, userState);
            }

            private void OnremoveDomainAliasOperationCompleted(object arg)
            {
                if ((this.removeDomainAliasCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.removeDomainAliasCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getDomainAliasReturn")]
            public DomainAliasNaturalKeyDO[] getDomainAlias(DomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getDomainAlias", new object[] {
                        in0});
                return ((DomainAliasNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetDomainAlias(DomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getDomainAlias", new object[] {
                        in0}, callback, asyncState);
            }

            public DomainAliasNaturalKeyDO[] EndgetDomainAlias(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((DomainAliasNaturalKeyDO[])(results[0]));
            }

            public void getDomainAliasAsync(DomainNaturalKeyDO in0)
            {
                this.getDomainAliasAsync(in0, null);
            }

            public void getDomainAliasAsync(DomainNaturalKeyDO in0, object userState)
            {
                if ((this.getDomainAliasOperationCompleted == null))
                {
                    this.getDomainAliasOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetDomainAliasOperationCompleted);
                }
                this.InvokeAsync("getDomainAlias", new object[] {
                        in0}, this.getDomainAliasOperationCompleted, userState);
            }

            private void OngetDomainAliasOperationCompleted(object arg)
            {
                if ((this.getDomainAliasCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getDomainAliasCompleted(this, new Events.getDomainAliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void setSmgrDomain(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO[] in1)
            {
                this.Invoke("setSmgrDomain", new object[] {
                        in0,
                        in1});
            }

            public System.IAsyncResult BeginsetSmgrDomain(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO[] in1, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("setSmgrDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
            }

            public void EndsetSmgrDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void setSmgrDomainAsync(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO[] in1)
            {
                this.setSmgrDomainAsync(in0, in1, null);
            }

            public void setSmgrDomainAsync(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO[] in1, object userState)
            {
                if ((this.setSmgrDomainOperationCompleted == null))
                {
                    this.setSmgrDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnsetSmgrDomainOperationCompleted);
                }
                this.InvokeAsync("setSmgrDomain", new object[] {
                        in0,
                        in1}, this.setSmgrDomainOperationCompleted, userState);
            }

            private void OnsetSmgrDomainOperationCompleted(object arg)
            {
                if ((this.setSmgrDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.setSmgrDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getSmgrDomainReturn")]
            public SmgrDomainNaturalKeyDO[] getSmgrDomain(RootDomainNaturalKeyDO in0)
            {
                object[] results = this.Invoke("getSmgrDomain", new object[] {
                        in0});
                return ((SmgrDomainNaturalKeyDO[])(results[0]));
            }

            public System.IAsyncResult BegingetSmgrDomain(RootDomainNaturalKeyDO in0, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getSmgrDomain", new object[] {
                        in0}, callback, asyncState);
            }

            public SmgrDomainNaturalKeyDO[] EndgetSmgrDomain(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((SmgrDomainNaturalKeyDO[])(results[0]));
            }

            public void getSmgrDomainAsync(RootDomainNaturalKeyDO in0)
            {
                this.getSmgrDomainAsync(in0, null);
            }

            public void getSmgrDomainAsync(RootDomainNaturalKeyDO in0, object userState)
            {
                if ((this.getSmgrDomainOperationCompleted == null))
                {
                    this.getSmgrDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetSmgrDomainOperationCompleted);
                }
                this.InvokeAsync("getSmgrDomain", new object[] {
                        in0}, this.getSmgrDomainOperationCompleted, userState);
            }

            private void OngetSmgrDomainOperationCompleted(object arg)
            {
                if ((this.getSmgrDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.getSmgrDomainCompleted(this, new Events.getSmgrDomainCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            public void removeSmgrDomain(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO in1)
            {
                this.Invoke("removeSmgrDomain", new object[] {
                        in0,
                        in1});
            }

            public System.IAsyncResult BeginremoveSmgrDomain(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO in1, System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("removeSmgrDomain", new object[] {
                        in0,
                        in1}, callback, asyncState);
            }

            public void EndremoveSmgrDomain(System.IAsyncResult asyncResult)
            {
                this.EndInvoke(asyncResult);
            }

            public void removeSmgrDomainAsync(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO in1)
            {
                this.removeSmgrDomainAsync(in0, in1, null);
            }

            public void removeSmgrDomainAsync(RootDomainNaturalKeyDO in0, SmgrDomainNaturalKeyDO in1, object userState)
            {
                if ((this.removeSmgrDomainOperationCompleted == null))
                {
                    this.removeSmgrDomainOperationCompleted = new System.Threading.SendOrPostCallback(this.OnremoveSmgrDomainOperationCompleted);
                }
                this.InvokeAsync("removeSmgrDomain", new object[] {
                        in0,
                        in1}, this.removeSmgrDomainOperationCompleted, userState);
            }

            private void OnremoveSmgrDomainOperationCompleted(object arg)
            {
                if ((this.removeSmgrDomainCompleted != null))
                {
                    System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                    this.removeSmgrDomainCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            [System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace = "domain.ws.nortelnetworks.com", ResponseNamespace = "domain.ws.nortelnetworks.com")]
            [return: System.Xml.Serialization.SoapElementAttribute("getWSVersionReturn")]
            public WSVersionDO getWSVersion()
            {
                object[] results = this.Invoke("getWSVersion", new object[0]);
                return ((WSVersionDO)(results[0]));
            }

            public System.IAsyncResult BegingetWSVersion(System.AsyncCallback callback, object asyncState)
            {
                return this.BeginInvoke("getWSVersion", new object[0], callback, asyncState);
            }

            public WSVersionDO EndgetWSVersion(System.IAsyncResult asyncResult)
            {
                object[] results = this.EndInvoke(asyncResult);
                return ((WSVersionDO)(results[0]));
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
                    this.getWSVersionCompleted(this, new Events.getWSVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
                }
            }

            public new void CancelAsync(object userState)
            {
                base.CancelAsync(userState);
            }
        }
    }
}
